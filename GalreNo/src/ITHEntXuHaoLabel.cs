/*
 * Declares ITHEntXuHaoLabel, a dual COM interface that extends the AutoCAD IAcadEntity interface.
 * It restates the common object and entity operations with DispIds 1026 to 1298: extended data,
 * deletion, arraying, copying, moving, rotating, mirroring, scaling, transforming, bounding box
 * and intersection. It also adds GetSizeData at DispId 10. Points and matrices cross the boundary
 * as VARIANTs held in object parameters.
 */
namespace GalreNo;

using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using AXDBLib;

[ComImport]
[Guid("CE3045A8-F7DB-438D-A64D-CB46F95195BE")]
[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
public interface ITHEntXuHaoLabel : IAcadEntity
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
	/// ArrayPolar and ArrayRectangular return a VARIANT, so the caller receives an object and must
	/// inspect its runtime type before use.
	/// </summary>
	[DispId(1285)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.Struct)]
	object ArrayPolar(
		[In] int NumberOfObjects,
		[In] double AngleToFill,
		[In][MarshalAs(UnmanagedType.Struct)] object CenterPoint);

	[DispId(1286)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.Struct)]
	object ArrayRectangular(
		[In] int NumberOfRows,
		[In] int NumberOfColumns,
		[In] int NumberOfLevels,
		[In] double DistBetweenRows,
		[In] double DistBetweenCols,
		[In] double DistBetweenLevels);

	[DispId(1287)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Highlight([In] bool HighlightFlag);

	/// <summary>
	/// Copy returns an IDispatch pointer as object; cast it to the needed interface to call it
	/// early-bound.
	/// </summary>
	[DispId(1288)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.IDispatch)]
	object Copy();

	[DispId(1289)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Move(
		[In][MarshalAs(UnmanagedType.Struct)] object FromPoint,
		[In][MarshalAs(UnmanagedType.Struct)] object ToPoint);

	[DispId(1290)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Rotate(
		[In][MarshalAs(UnmanagedType.Struct)] object BasePoint,
		[In] double RotationAngle);

	[DispId(1291)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Rotate3D(
		[In][MarshalAs(UnmanagedType.Struct)] object Point1,
		[In][MarshalAs(UnmanagedType.Struct)] object Point2,
		[In] double RotationAngle);

	[DispId(1292)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.IDispatch)]
	object Mirror(
		[In][MarshalAs(UnmanagedType.Struct)] object Point1,
		[In][MarshalAs(UnmanagedType.Struct)] object Point2);

	[DispId(1293)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.IDispatch)]
	object Mirror3D(
		[In][MarshalAs(UnmanagedType.Struct)] object Point1,
		[In][MarshalAs(UnmanagedType.Struct)] object Point2,
		[In][MarshalAs(UnmanagedType.Struct)] object point3);

	[DispId(1294)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void ScaleEntity(
		[In][MarshalAs(UnmanagedType.Struct)] object BasePoint,
		[In] double ScaleFactor);

	[DispId(1295)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void TransformBy([In][MarshalAs(UnmanagedType.Struct)] object TransformationMatrix);

	[DispId(1296)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void Update();

	/// <summary>
	/// Both corners come back as VARIANT out objects.
	/// </summary>
	[DispId(1297)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void GetBoundingBox(
		[Out][MarshalAs(UnmanagedType.Struct)] out object MinPoint,
		[Out][MarshalAs(UnmanagedType.Struct)] out object MaxPoint);

	/// <summary>
	/// IntersectObject must be passed as an IDispatch pointer, and option is the AutoCAD
	/// AcExtendOption enum.
	/// </summary>
	[DispId(1298)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	[return: MarshalAs(UnmanagedType.Struct)]
	object IntersectWith(
		[In][MarshalAs(UnmanagedType.IDispatch)] object IntersectObject,
		[In] AcExtendOption option);

	/// <summary>
	/// All eight doubles are passed by reference, so the caller supplies variables that the server
	/// can read and overwrite; the method returns nothing itself.
	/// </summary>
	[DispId(10)]
	[MethodImpl(MethodImplOptions.InternalCall)]
	void GetSizeData(
		ref double fTxtHeight,
		ref double fTxtWidth,
		ref double fTxtTrueWidth,
		ref double fRad,
		ref double fLength,
		ref double fDis,
		ref double fGap,
		ref double fDimscale);
}
