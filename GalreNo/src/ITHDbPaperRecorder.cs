/*
 * Declares ITHDbPaperRecorder, a dual COM interface that holds key/value items. Items are read by
 * 16-bit index through GetItem and written by key through SetItem, and Update is a separate call.
 */
namespace GalreNo;

using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

[ComImport]
[Guid("AEFDD99E-5E69-4FAB-B967-BF9A8EB89C04")]
[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
public interface ITHDbPaperRecorder
{
	[DispId(24)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void GetItem(
		[Out][MarshalAs(UnmanagedType.BStr)] out string ItemKey,
		[Out][MarshalAs(UnmanagedType.BStr)] out string ItemValue,
		[In] short Index);

	[DispId(25)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void SetItem(
		[In][MarshalAs(UnmanagedType.BStr)] string ItemKey,
		[In][MarshalAs(UnmanagedType.BStr)] string ItemValue);

	[DispId(26)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Update();
}
