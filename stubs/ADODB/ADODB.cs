// Replacement for ADO (ADODB), which is Windows-only: a connection to one .xls workbook and a
// recordset that runs `select <columns> from [<sheet>$]` over a sheet whose first row holds the
// column names. The workbook is read with ExcelDataReader.
namespace ADODB;

using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using ExcelDataReader;

public class Connection
{
	internal string DataSource;

	public void Open(string ConnectionString)
	{
		var match = Regex.Match(ConnectionString, @"data source\s*=([^;]*)", RegexOptions.IgnoreCase);
		DataSource = match.Success ? match.Groups[1].Value.Trim() : throw new ArgumentException("No data source in the connection string");
	}

	public void Close() => DataSource = null;
}

public class Recordset
{
	private object[,] rows;

	/// <summary>
	/// CursorType and LockType are ignored, and only `select &lt;columns&gt; from [&lt;sheet&gt;$]`
	/// parses, unlike ADO, which hands other SQL to the provider.
	/// </summary>
	public void Open(object Source, object ActiveConnection, int CursorType, int LockType)
	{
		var query = Regex.Match((string)Source, @"^\s*select\s+(.+?)\s+from\s+\[(.+)\$\]\s*$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
		if (!query.Success)
		{
			throw new ArgumentException("Unsupported query: " + Source);
		}
		var columns = Regex.Matches(query.Groups[1].Value, @"\[([^\]]*)\]|([^,\[\]]+)").Cast<Match>()
			.Select(m => (m.Groups[1].Success ? m.Groups[1].Value : m.Groups[2].Value).Trim())
			.Where(name => name.Length > 0).ToList();
		var sheet = ReadSheet(((Connection)ActiveConnection).DataSource, query.Groups[2].Value);
		var header = sheet[0].Select(cell => Convert.ToString(cell)?.Trim()).ToList();
		var fields = columns.Select(name => header.IndexOf(name) is var index and >= 0 ? index
			: throw new ArgumentException("No column " + name + " in sheet " + query.Groups[2].Value)).ToList();
		rows = new object[fields.Count, sheet.Count - 1];
		for (int record = 1; record < sheet.Count; record++)
		{
			for (int field = 0; field < fields.Count; field++)
			{
				var value = fields[field] < sheet[record].Length ? sheet[record][fields[field]] : null;
				rows[field, record - 1] = value == null || value as string == "" ? DBNull.Value : value;
			}
		}
	}

	/// <summary>
	/// On a sheet with no data rows this returns an empty array, unlike ADO, which raises an error
	/// at EOF.
	/// </summary>
	public object GetRows() => rows;

	public void Close() => rows = null;

	private static List<object[]> ReadSheet(string path, string name)
	{
		using var stream = File.OpenRead(path);
		using var reader = ExcelReaderFactory.CreateReader(stream);
		do
		{
			if (reader.Name == name)
			{
				var sheet = new List<object[]>();
				while (reader.Read())
				{
					sheet.Add(Enumerable.Range(0, reader.FieldCount).Select(reader.GetValue).ToArray());
				}
				return sheet.Count > 0 ? sheet : throw new ArgumentException("Sheet " + name + " has no header row");
			}
		} while (reader.NextResult());
		throw new ArgumentException("No sheet " + name + " in " + path);
	}
}
