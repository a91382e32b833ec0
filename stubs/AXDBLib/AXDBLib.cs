// Stand-in for AutoCAD's ObjectDBX type library (AXDBLib), which can't be had here. It holds only
// the types that GalreNo names; the add-on's own interfaces declare the members they call.
namespace AXDBLib;

using System.Runtime.InteropServices;

public interface IAcadObject
{
}

public interface IAcadEntity : IAcadObject
{
}

public interface AcadObject : IAcadObject
{
}

public interface AcadDictionary : IAcadObject
{
}

public enum AcExtendOption
{
	acExtendNone = 0,
	acExtendThisEntity = 1,
	acExtendOtherEntity = 2,
	acExtendBoth = 3,
}

/// <summary>
/// The source interface of a database object's events; a connection point advises sinks of it.
/// </summary>
[ComImport]
[Guid("93DA1CDB-EB7C-4258-A06E-E8BC97A219AD")]
[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
public interface IAcadObjectEvents
{
	[DispId(1)]
	void Modified([In][MarshalAs(UnmanagedType.Interface)] AcadObject pObject);
}

/// <summary>
/// Marks the classes that source IAcadObjectEvents; each of them builds its own event provider.
/// </summary>
[ComVisible(false)]
public interface IAcadObjectEvents_Event
{
}
