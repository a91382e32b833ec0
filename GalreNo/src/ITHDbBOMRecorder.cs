/*
 * Declares ITHDbBOMRecorder, a dual COM interface that extends the AutoCAD IAcadObject interface
 * with key/value item access. It restates the extended-data, delete, extension-dictionary and
 * erase members with DispIds 1026 to 1141, then adds GetItem and SetItem.
 */
namespace GalreNo;

using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using AXDBLib;

[ComImport]
[Guid("0951CD1E-AF7A-4B23-8A7C-583B3E0ECBB7")]
[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
public interface ITHDbBOMRecorder : IAcadObject
{
	[DispId(1026)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void GetXData(
		[In][MarshalAs(UnmanagedType.BStr)] string AppName,
		[Out][MarshalAs(UnmanagedType.Struct)] out object XDataType,
		[Out][MarshalAs(UnmanagedType.Struct)] out object XDataValue);

	[DispId(1027)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void SetXData(
		[In][MarshalAs(UnmanagedType.Struct)] object XDataType,
		[In][MarshalAs(UnmanagedType.Struct)] object XDataValue);

	[DispId(1028)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Delete();

	[DispId(1033)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.Interface)]
	AcadDictionary GetExtensionDictionary();

	[DispId(1141)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[TypeLibFunc(TypeLibFuncFlags.FHidden)]
	void Erase();

	/// <summary>
	/// Reads the key and value at Index into two out strings. Index is a 16-bit short, so it is
	/// limited to that range.
	/// </summary>
	[DispId(3)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void GetItem(
		[Out][MarshalAs(UnmanagedType.BStr)] out string ItemKey,
		[Out][MarshalAs(UnmanagedType.BStr)] out string ItemValue,
		[In] short Index);

	/// <summary>
	/// Writes a value under a key, with both strings marshaled as BSTR.
	/// </summary>
	[DispId(4)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void SetItem(
		[In][MarshalAs(UnmanagedType.BStr)] string ItemKey,
		[In][MarshalAs(UnmanagedType.BStr)] string ItemValue);
}
