/*
 * Checks that IAcadObjectEvents_EventProvider relays a BOM record's Modified event to each added
 * handler, and stops calling one once it is removed, using a one-row drawing file that the host
 * reads through ACAD_DRAWING.
 */
namespace GalreNo.Tests;

using System;
using System.Collections.Generic;
using System.IO;
using AXDBLib;
using Autodesk.AutoCAD.Interop;
using Xunit;

public class EventProviderTests
{
	[Fact]
	public void ModifiedReachesEachHandlerUntilItIsRemoved()
	{
		var drawing = Path.GetTempFileName();
		File.WriteAllText(drawing, "序号=1\t名称=钢板\n");
		// This must come before GetInterfaceObject, which loads the drawing from this variable on
		// first use.
		Environment.SetEnvironmentVariable("ACAD_DRAWING", drawing);
		var database = (THDatabase)new AcadApplication().GetInterfaceObject("DrareRel.THDatabase.5");
		database.GetBomRecorder(out object records, "");
		var record = (THDbBOMRecorder)((object[])records)[0];

		var provider = new IAcadObjectEvents_EventProvider(record);
		var first = new List<AcadObject>();
		var second = new List<AcadObject>();
		IAcadObjectEvents_ModifiedEventHandler firstHandler = first.Add;
		provider.Modified += firstHandler;
		provider.Modified += second.Add;

		record.SetItem("名称", "角钢");
		Assert.Same(record, Assert.Single(first));
		Assert.Same(record, Assert.Single(second));

		provider.Modified -= firstHandler;
		record.SetItem("名称", "钢管");
		Assert.Single(first);
		Assert.Equal(2, second.Count);
	}
}
