/*
 * Declares the managed view of a COM automation server. IApplication lists its calls with fixed
 * dispatch IDs and BSTR string marshaling. ApplicationClass is the creatable coclass; its extern
 * members have no managed body, so the runtime routes each call to the COM object behind the class
 * GUID. Callers create or cast to these types and invoke methods directly, and no state is kept on
 * the managed side.
 */
namespace GalreNo;

using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

[ComImport]
[Guid("58D5F594-910C-4CE2-8CD1-7F816E888DC1")]
[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
public interface IApplication
{
	/// <summary>
	/// The string is passed by reference as a BSTR, so the caller hands in a variable and reads
	/// back whatever value the server writes into it.
	/// </summary>
	[DispId(1)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void GetPccadPath([MarshalAs(UnmanagedType.BStr)] ref string PccadPath);

	[DispId(2)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void RefreshTitleA();

	[DispId(3)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void RefreshBomA();

	[DispId(4)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void RefreshPaperSet();

	[DispId(5)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void sendCommandToAutoCAD([MarshalAs(UnmanagedType.BStr)] string cmd);

	[DispId(6)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void InitPCCAD();

	/// <summary>
	/// bReinit is a plain 32-bit integer, not a bool, so the caller passes its flag as a number.
	/// </summary>
	[DispId(7)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void InitBomTemplate([In] int bReinit);

	/// <summary>
	/// The marshaler converts the returned BSTR into a managed string.
	/// </summary>
	[DispId(10)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.BStr)]
	string About();

	[DispId(11)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void RefreshPaperSetNotChangeMXB();
}

/// <summary>
/// ClassInterfaceType.None stops the runtime from generating its own class interface, so callers
/// reach the members through the implemented interfaces. Each extern member repeats the DispId and
/// marshaling of its IApplication counterpart.
/// </summary>
[ClassInterface(ClassInterfaceType.None)]
[ComImport]
[Guid("803A4B03-806C-4D99-A546-E8FA736509C5")]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
public class ApplicationClass : IApplication, Application
{
	[DispId(1)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void GetPccadPath([MarshalAs(UnmanagedType.BStr)] ref string PccadPath);

	[DispId(2)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void RefreshTitleA();

	[DispId(3)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void RefreshBomA();

	[DispId(4)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void RefreshPaperSet();

	[DispId(5)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void sendCommandToAutoCAD([MarshalAs(UnmanagedType.BStr)] string cmd);

	[DispId(6)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void InitPCCAD();

	[DispId(7)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void InitBomTemplate([In] int bReinit);

	[DispId(10)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string About();

	[DispId(11)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void RefreshPaperSetNotChangeMXB();
}
