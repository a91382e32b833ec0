/*
 * Declares the COM database interface ITHDatabase and its creatable coclass THDatabaseClass, whose
 * extern members forward each call by DispId to the native object. Through it callers exchange
 * layer strings, fetch the paper recorder as an interface, and fetch BOM and label data as VARIANT
 * out values. They can also reset or save the database. Strings cross the boundary as BSTRs.
 */
namespace GalreNo;

using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

[ComImport]
[Guid("24D4CF59-3436-4E65-B855-9DE2BD2E5E11")]
[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
public interface ITHDatabase
{
	/// <summary>
	/// Takes one string and returns one string, each marshaled as a BSTR.
	/// </summary>
	[DispId(3)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.BStr)]
	string GetTheLayerName([In][MarshalAs(UnmanagedType.BStr)] string Layermean);

	[DispId(4)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.BStr)]
	string GetTheLayerMean([In][MarshalAs(UnmanagedType.BStr)] string LayerName);

	/// <summary>
	/// The object comes back as a COM interface pointer, which the runtime wraps in a callable
	/// wrapper.
	/// </summary>
	[DispId(5)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.Interface)]
	THDbPaperRecorder GetPaperRecorder();

	/// <summary>
	/// The result arrives as a VARIANT in an out object, so callers must check or cast its runtime
	/// type. IndexKey is optional and may be omitted in C#, in which case its declared default is
	/// passed.
	/// </summary>
	[DispId(6)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void GetBomRecorder([Out][MarshalAs(UnmanagedType.Struct)] out object BomVariant, [Optional][In][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] string IndexKey);

	/// <summary>
	/// Has the same calling shape as GetBomRecorder: a VARIANT out value plus an optional IndexKey.
	/// </summary>
	[DispId(7)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void GetXuHaoLabel([Out][MarshalAs(UnmanagedType.Struct)] out object XuHaoVariant, [Optional][In][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] string IndexKey);

	[DispId(9)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Reset();

	[DispId(11)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Save();
}

/// <summary>
/// Creatable coclass with no generated class interface. Its extern members repeat the interface's
/// DispIds and marshaling one for one.
/// </summary>
[ClassInterface(ClassInterfaceType.None)]
[ComImport]
[Guid("56006BF0-4802-4EC3-8A13-7A155EC0C761")]
[TypeLibType(TypeLibTypeFlags.FCanCreate)]
public class THDatabaseClass : ITHDatabase, THDatabase
{
	[DispId(3)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string GetTheLayerName([In][MarshalAs(UnmanagedType.BStr)] string Layermean);

	[DispId(4)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.BStr)]
	public virtual extern string GetTheLayerMean([In][MarshalAs(UnmanagedType.BStr)] string LayerName);

	[DispId(5)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.Interface)]
	public virtual extern THDbPaperRecorder GetPaperRecorder();

	[DispId(6)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void GetBomRecorder([Out][MarshalAs(UnmanagedType.Struct)] out object BomVariant, [Optional][In][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] string IndexKey);

	[DispId(7)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void GetXuHaoLabel([Out][MarshalAs(UnmanagedType.Struct)] out object XuHaoVariant, [Optional][In][DefaultParameterValue("")][MarshalAs(UnmanagedType.BStr)] string IndexKey);

	[DispId(9)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void Reset();

	[DispId(11)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	public virtual extern void Save();
}
