// Stand-in for the objects that the add-on DrareRel.arx hands out inside AutoCAD: the drawing's
// database, the add-on's application object and its BOM records.
namespace DrareRel;

using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Text;
using AXDBLib;
using GalreNo;

/// <summary>
/// The open drawing's BOM: a UTF-8 text file, one row a line, its items `key=value` separated by
/// tabs, in item order.
/// </summary>
internal sealed class Drawing
{
	private readonly string path;
	public readonly List<BomRecord> Rows = [];

	private Drawing(string path) => this.path = path;

	public static Drawing Load(string path)
	{
		var drawing = new Drawing(path);
		if (!string.IsNullOrEmpty(path) && File.Exists(path))
		{
			foreach (var line in File.ReadAllLines(path, Encoding.UTF8).Where(l => l.Trim().Length > 0))
			{
				var items = line.Split('\t').Select(item => item.Split(['='], 2))
					.Select(kv => new KeyValuePair<string, string>(kv[0], kv.Length > 1 ? kv[1] : ""));
				drawing.Rows.Add(new BomRecord(items));
			}
		}
		return drawing;
	}

	public void Save() => File.WriteAllText(path,
		string.Concat(Rows.Select(r => string.Join("\t", r.Items.Select(kv => kv.Key + "=" + kv.Value)) + "\n")),
		new UTF8Encoding(false));
}

internal sealed class Database(Drawing drawing) : THDatabase
{
	public void GetBomRecorder(out object BomVariant, string IndexKey = "") =>
		BomVariant = drawing.Rows.Count == 0 ? null : drawing.Rows.ToArray<object>();

	public string GetTheLayerName(string Layermean) => throw new NotSupportedException();
	public string GetTheLayerMean(string LayerName) => throw new NotSupportedException();
	public THDbPaperRecorder GetPaperRecorder() => throw new NotSupportedException();
	public void GetXuHaoLabel(out object XuHaoVariant, string IndexKey = "") => throw new NotSupportedException();
	public void Reset() => throw new NotSupportedException();
	public void Save() => throw new NotSupportedException();
}

internal sealed class AddOnApplication(Drawing drawing) : GalreNo.Application
{
	public void InitPCCAD()
	{
	}

	public void RefreshBomA() => drawing.Save();

	public void GetPccadPath(ref string PccadPath) => throw new NotSupportedException();
	public void RefreshTitleA() => throw new NotSupportedException();
	public void RefreshPaperSet() => throw new NotSupportedException();
	public void sendCommandToAutoCAD(string cmd) => throw new NotSupportedException();
	public void InitBomTemplate(int bReinit) => throw new NotSupportedException();
	public string About() => throw new NotSupportedException();
	public void RefreshPaperSetNotChangeMXB() => throw new NotSupportedException();
}

/// <summary>
/// One BOM row. It is its own connection point for IAcadObjectEvents: each sink advised on it is
/// told when SetItem changes the row.
/// </summary>
internal sealed class BomRecord(IEnumerable<KeyValuePair<string, string>> items)
	: THDbBOMRecorder, AcadObject, IConnectionPointContainer, IConnectionPoint
{
	public readonly List<KeyValuePair<string, string>> Items = items.ToList();
	private readonly Dictionary<int, IAcadObjectEvents> sinks = [];
	private int lastCookie;

	public int Count => Items.Count;

	public void GetItem(out string ItemKey, out string ItemValue, short Index)
	{
		(ItemKey, ItemValue) = (Items[Index - 1].Key, Items[Index - 1].Value);
	}

	public void SetItem(string ItemKey, string ItemValue)
	{
		int index = Items.FindIndex(kv => kv.Key == ItemKey);
		if (index < 0 || Items[index].Value == (ItemValue ?? ""))
		{
			return;
		}
		Items[index] = new KeyValuePair<string, string>(ItemKey, ItemValue ?? "");
		foreach (var sink in sinks.Values.ToList())
		{
			sink.Modified(this);
		}
	}

	public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) =>
		ppCP = riid == typeof(IAcadObjectEvents).GUID ? this
			: throw new COMException("No such connection point", unchecked((int)0x80040200));

	/// <summary>
	/// A sink without IAcadObjectEvents fails the cast with InvalidCastException, whereas the
	/// standard IConnectionPoint contract returns CONNECT_E_CANNOTCONNECT.
	/// </summary>
	public void Advise(object pUnkSink, out int pdwCookie)
	{
		sinks.Add(pdwCookie = ++lastCookie, (IAcadObjectEvents)pUnkSink);
	}

	/// <summary>
	/// An unknown cookie is silently ignored here, unlike the standard contract, which returns
	/// CONNECT_E_NOCONNECTION.
	/// </summary>
	public void Unadvise(int dwCookie) => sinks.Remove(dwCookie);

	public void GetXData(string AppName, out object XDataType, out object XDataValue) => throw new NotSupportedException();
	public void SetXData(object XDataType, object XDataValue) => throw new NotSupportedException();
	public void Delete() => throw new NotSupportedException();
	public AcadDictionary GetExtensionDictionary() => throw new NotSupportedException();
	public void Erase() => throw new NotSupportedException();
	public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw new NotSupportedException();
	/// <summary>
	/// These two throw here, whereas COM defines them to return the connection's interface ID and
	/// its container.
	/// </summary>
	public void GetConnectionInterface(out Guid pIID) => throw new NotSupportedException();
	public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) => throw new NotSupportedException();
	public void EnumConnections(out IEnumConnections ppEnum) => throw new NotSupportedException();
}
