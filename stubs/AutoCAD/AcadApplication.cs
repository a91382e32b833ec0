// Stand-in for AutoCAD running with the add-on DrareRel.arx loaded and one drawing open; the
// real host can't run here. The drawing is the text file named by ACAD_DRAWING (see DrareRel.cs).
namespace Autodesk.AutoCAD.Interop;

using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using DrareRel;

[ProgId("AutoCAD.Application.17")]
public class AcadApplication
{
	private readonly List<string> arxModules = ["DrareRel.arx"];
	private Drawing drawing;

	public bool Visible { get; set; }

	public object ListArx() => arxModules.ToArray();

	public void LoadArx(string Name) => arxModules.Add(Name);

	public object GetInterfaceObject(string ProgID)
	{
		drawing ??= Drawing.Load(Environment.GetEnvironmentVariable("ACAD_DRAWING"));
		return ProgID switch
		{
			"DrareRel.THDatabase.5" => new Database(drawing),
			"DrareRel.Application.5" => new AddOnApplication(drawing),
			_ => throw new COMException("Problem in loading application", unchecked((int)0x800401F3)),
		};
	}
}
