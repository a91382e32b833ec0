/*
 * Declares managed wrappers for three COM classes so that .NET code can create them and call them
 * like ordinary objects. Each class carries a CLSID and is marked ComImport, so constructing it
 * asks COM for an instance, and each method call is passed to that instance through the interfaces
 * the class lists. No method has a managed body: arguments and results are converted by the
 * MarshalAs rules on each parameter, with strings as BSTR and object values as VARIANT. Two of the
 * classes also declare an event source interface, so managed handlers can subscribe to events that
 * the COM object raises.
 */
namespace GalreNo {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The runtime uses this CLSID to create the COM object when the class is constructed with new,
    /// and FCanCreate marks it as creatable. ClassInterfaceType.None means no class interface is
    /// generated, so members are reached through the listed interfaces. The ComSourceInterfaces
    /// string names the event interface by its assembly-qualified name. Names in that attribute are
    /// separated by null characters, and the trailing nulls end the list.
    /// </summary>
    [GuidAttribute("335888F3-D707-4D38-8D40-7375D69FE300")]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComSourceInterfacesAttribute("AXDBLib.IAcadObjectEvents, Interop.AXDBLib, Version=1.0.0.0, Cu"+
        "lture=neutral, PublicKeyToken=null\0\0")]
    public class THDbBOMRecorderClass : ITHDbBOMRecorder, THDbBOMRecorder, AXDBLib.IAcadObjectEvents_Event {
        /// <summary>
        /// Extern with InternalCall means there is no managed body, and the runtime passes the call
        /// to the COM object. DispId 1026 must match the dispatch identifier in the type library
        /// for late-bound IDispatch callers. Both out values come back as VARIANTs, so callers
        /// receive boxed objects and must cast them.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1026)]
        public virtual extern void GetXData([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string AppName, [MarshalAs(UnmanagedType.Struct)] out object XDataType, [MarshalAs(UnmanagedType.Struct)] out object XDataValue);
        
        /// <summary>
        /// The type and value arguments both travel as VARIANTs and reach the COM object together
        /// in one call.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1027)]
        public virtual extern void SetXData([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object XDataType, [InAttribute()] [MarshalAs(UnmanagedType.Struct)] object XDataValue);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1028)]
        public virtual extern void Delete();
        
        /// <summary>
        /// The result comes back as a COM interface pointer, which the runtime wraps so it can be
        /// used as AcadDictionary.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1033)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern AXDBLib.AcadDictionary GetExtensionDictionary();
        
        /// <summary>
        /// FNonBrowsable only hides Erase from type library browsers; the method can still be
        /// called.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1141)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FNonBrowsable)]
        public virtual extern void Erase();
        
        /// <summary>
        /// Index is a 16-bit short, so it cannot exceed 32767. The key and value are written by the
        /// COM call as BSTRs and reach the caller as managed strings.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(3)]
        public virtual extern void GetItem([MarshalAs(UnmanagedType.BStr)] out string ItemKey, [MarshalAs(UnmanagedType.BStr)] out string ItemValue, [InAttribute()] short Index);
        
        /// <summary>
        /// The key and value are sent as BSTRs. What happens when the key already exists is decided
        /// by the COM object.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(4)]
        public virtual extern void SetItem([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string ItemKey, [InAttribute()] [MarshalAs(UnmanagedType.BStr)] string ItemValue);
    }
    
    /// <summary>
    /// Follows the same creation rules as the class above but with its own CLSID. It declares no
    /// event source interface, so this wrapper has no events to subscribe to.
    /// </summary>
    [GuidAttribute("149F7479-3108-4BF9-BB0C-7F63FE18ED57")]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    public class THDbPaperRecorderClass : ITHDbPaperRecorder, THDbPaperRecorder {
        /// <summary>
        /// DispIds 24 to 26 differ from the 3 and 4 used by the other recorder's GetItem and
        /// SetItem, so late-bound calls resolve against this class's own type information.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(24)]
        public virtual extern void GetItem([MarshalAs(UnmanagedType.BStr)] out string ItemKey, [MarshalAs(UnmanagedType.BStr)] out string ItemValue, [InAttribute()] short Index);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(25)]
        public virtual extern void SetItem([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string ItemKey, [InAttribute()] [MarshalAs(UnmanagedType.BStr)] string ItemValue);
        
        /// <summary>
        /// Takes no arguments and returns nothing, so any effect is visible only through the COM
        /// object's state.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(26)]
        public virtual extern void Update();
    }
    
    /// <summary>
    /// Creatable like the classes above, with its own CLSID. It has the same IAcadObjectEvents
    /// source interface, so handlers subscribe through the AXDBLib event interface.
    /// </summary>
    [GuidAttribute("5015440A-C7D9-44CC-8112-FE4769A95484")]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate)]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComSourceInterfacesAttribute("AXDBLib.IAcadObjectEvents, Interop.AXDBLib, Version=1.0.0.0, Cu"+
        "lture=neutral, PublicKeyToken=null\0\0")]
    public class THEntXuHaoLabelClass : ITHEntXuHaoLabel, THEntXuHaoLabel, AXDBLib.IAcadObjectEvents_Event {
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1026)]
        public virtual extern void GetXData([InAttribute()] [MarshalAs(UnmanagedType.BStr)] string AppName, [MarshalAs(UnmanagedType.Struct)] out object XDataType, [MarshalAs(UnmanagedType.Struct)] out object XDataValue);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1027)]
        public virtual extern void SetXData([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object XDataType, [InAttribute()] [MarshalAs(UnmanagedType.Struct)] object XDataValue);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1028)]
        public virtual extern void Delete();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1033)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern AXDBLib.AcadDictionary GetExtensionDictionary();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1141)]
        [TypeLibFuncAttribute(TypeLibFuncFlags.FNonBrowsable)]
        public virtual extern void Erase();
        
        /// <summary>
        /// CenterPoint goes in as a VARIANT, and the result comes back as a VARIANT boxed as
        /// object, which the caller must cast.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1285)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object ArrayPolar([InAttribute()] int NumberOfObjects, [InAttribute()] double AngleToFill, [InAttribute()] [MarshalAs(UnmanagedType.Struct)] object CenterPoint);
        
        /// <summary>
        /// The row, column and level counts are 32-bit ints and the three spacings are doubles. The
        /// result is returned as a boxed VARIANT.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1286)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object ArrayRectangular([InAttribute()] int NumberOfRows, [InAttribute()] int NumberOfColumns, [InAttribute()] int NumberOfLevels, [InAttribute()] double DistBetweenRows, [InAttribute()] double DistBetweenCols, [InAttribute()] double DistBetweenLevels);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1287)]
        public virtual extern void Highlight([InAttribute()] bool HighlightFlag);
        
        /// <summary>
        /// Returned as an IDispatch pointer, so the new object arrives late-bound and the caller
        /// casts it to a wrapper interface.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1288)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Copy();
        
        /// <summary>
        /// Both points are passed as VARIANTs, so the caller builds whatever point value the COM
        /// side accepts.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1289)]
        public virtual extern void Move([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object FromPoint, [InAttribute()] [MarshalAs(UnmanagedType.Struct)] object ToPoint);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1290)]
        public virtual extern void Rotate([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object BasePoint, [InAttribute()] double RotationAngle);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1291)]
        public virtual extern void Rotate3D([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object Point1, [InAttribute()] [MarshalAs(UnmanagedType.Struct)] object Point2, [InAttribute()] double RotationAngle);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1292)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Mirror([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object Point1, [InAttribute()] [MarshalAs(UnmanagedType.Struct)] object Point2);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1293)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Mirror3D([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object Point1, [InAttribute()] [MarshalAs(UnmanagedType.Struct)] object Point2, [InAttribute()] [MarshalAs(UnmanagedType.Struct)] object point3);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1294)]
        public virtual extern void ScaleEntity([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object BasePoint, [InAttribute()] double ScaleFactor);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1295)]
        public virtual extern void TransformBy([InAttribute()] [MarshalAs(UnmanagedType.Struct)] object TransformationMatrix);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1296)]
        public virtual extern void Update();
        
        /// <summary>
        /// Both corners are out VARIANTs that the COM call fills, so callers read them only after
        /// the call returns.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1297)]
        public virtual extern void GetBoundingBox([MarshalAs(UnmanagedType.Struct)] out object MinPoint, [MarshalAs(UnmanagedType.Struct)] out object MaxPoint);
        
        /// <summary>
        /// IntersectObject is passed as an IDispatch pointer, so any automation object can be
        /// supplied. option is the AXDBLib enum, passed by value.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1298)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object IntersectWith([InAttribute()] [MarshalAs(UnmanagedType.IDispatch)] object IntersectObject, [InAttribute()] AXDBLib.AcExtendOption option);
        
        /// <summary>
        /// All eight doubles are passed by ref, so the COM call can read the caller's values and
        /// overwrite them. C# requires each variable to be assigned before the call.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(10)]
        public virtual extern void GetSizeData(ref double fTxtHeight, ref double fTxtWidth, ref double fTxtTrueWidth, ref double fRad, ref double fLength, ref double fDis, ref double fGap, ref double fDimscale);
    }
}
