/*
 * Declares managed wrappers for COM coclasses so that .NET code can create and call the native
 * objects. Creating one of these classes with new activates the COM object registered under its
 * Guid, and the runtime forwards each extern method to the matching member of that native object;
 * no method body runs in managed code. The collection classes share a pattern: a Find method,
 * creation methods that return interface-typed objects, and a DISPID_NEWENUM enumerator that lets
 * foreach walk the native collection. No state is held on the managed side, because all data lives
 * in the COM objects.
 */
namespace Arena
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// FHidden hides this coclass from type library browsers. ClassInterfaceType.None means no
    /// class interface is generated, so clients reach its members through IPan or Pan.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    [Guid("C943E822-A37B-11D2-A38F-008048C5738E")]
    public class PanClass : IPan, Pan
    {
        /// <summary>
        /// The .NET string is marshaled as a BSTR, and index1 and index2 default to 0 when omitted,
        /// so SymbolNumber("x") sends ("x", 0, 0) to the native object.
        /// </summary>
        [DispId(0x60020008)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int SymbolNumber(
                        [MarshalAs(UnmanagedType.BStr), In] string symbolString, [In, Optional, DefaultParameterValue(0)] int index1, [In, Optional, DefaultParameterValue(0)] int index2);

        /// <summary>
        /// clsid and iid go by ref so the native side receives pointers to GUIDs, as COM signatures
        /// expect, and [In] stops any change from being copied back. The result comes back as a raw
        /// IUnknown in an object, so a caller must cast it to a COM interface, which triggers
        /// QueryInterface, before calling anything on it.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IUnknown)]
        [DispId(0x60020009)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern object SetUserStub([In] int options, [In] ref System.Guid clsid, [In] ref System.Guid iid);

        /// <summary>
        /// The setter and getter share DispId 0x6002000c and carry SpecialName, so they form one
        /// indexed property keyed by nParamater. A late-bound caller tells them apart by put versus
        /// get.
        /// </summary>
        [DispId(0x6002000c)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        public virtual extern void set_ParamaterR([In] int nParamater, [In] double pValueOut);
        /// <summary>
        /// Reading returns the double held by the native object for the same nParamater index used
        /// by the setter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        [DispId(0x6002000c)]
        public virtual extern double get_ParamaterR([In] int nParamater);
    }
    
    /// <summary>
    /// Implementing IEnumerable lets foreach run over the native collection through the
    /// GetEnumerator member below.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    [Guid("D2235D85-E4C7-11CF-96E7-0020AF6D0CAD")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class PanelsClass : IPanels, Panels, System.Collections.IEnumerable
    {
        /// <summary>
        /// start defaults to 1 when omitted, so Find(type, "A") is sent as Find(type, "A", 1). The
        /// returned int comes straight from the native collection.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x60020004)]
        public virtual extern int Find([In] smFindType findType, [MarshalAs(UnmanagedType.BStr), In] string text, [Optional, DefaultParameterValue(1), In] int start);
        /// <summary>
        /// The returned COM pointer is wrapped as the panel interface, and the wrapper holds a COM
        /// reference to the native panel until it is released.
        /// </summary>
        [DispId(0x60020005)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern panel Attach([MarshalAs(UnmanagedType.BStr), In] string panelName);
        /// <summary>
        /// DispId -4 is DISPID_NEWENUM. The custom marshaler turns the native IEnumVARIANT into an
        /// IEnumerator, and FRestricted hides the member from scripting clients. The marshaler is
        /// named by its full assembly identity, so the runtime must be able to load that exact
        /// assembly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }
    
    /// <summary>
    /// Same Find and enumeration pattern as PanelsClass, plus two creation methods that differ only
    /// in the object a parking area is attached to.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("90080AAE-17D0-11D0-BE81-0020AF0F614B")]
    [ComImport()]
    public class ParkingAreasClass : IParkingAreas, ParkingAreas, System.Collections.IEnumerable
    {
        [DispId(0x60020004)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int Find([In] smFindType findType, [MarshalAs(UnmanagedType.BStr), In] string text, [Optional, DefaultParameterValue(1), In] int start);
        /// <summary>
        /// station is marshaled as IDispatch, so it must be a COM object that supports late
        /// binding. xVals and yVals are marshaled as VARIANTs, so an array passed here arrives as a
        /// VARIANT wrapping a SAFEARRAY.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x60020005)]
        public virtual extern ParkingArea CreateStationParkingArea([MarshalAs(UnmanagedType.IDispatch), In] object station, [In] int parkingType, [MarshalAs(UnmanagedType.Struct), In] object xVals, [MarshalAs(UnmanagedType.Struct), In] object yVals);

        /// <summary>
        /// Takes the same parkingType and coordinate VARIANTs as the station variant, but anchors
        /// the area to an intersection object instead.
        /// </summary>
        [DispId(0x60020006)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern ParkingArea CreateIntersectionParkingArea([MarshalAs(UnmanagedType.IDispatch), In] object intersection, [In] int parkingType, [MarshalAs(UnmanagedType.Struct), In] object xVals, [MarshalAs(UnmanagedType.Struct), In] object yVals);
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }

    [ComImport()]
    [Guid("3A5D0942-1713-11D0-BE7F-0020AF0F614B")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class QueuesClass : IQueues, Queues, System.Collections.IEnumerable
    {
        [DispId(0x60020004)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int Find([In] smFindType findType, [MarshalAs(UnmanagedType.BStr), In] string text, [Optional, DefaultParameterValue(1), In] int start);
        /// <summary>
        /// Four ints give two points (x1, y1) and (x2, y2), and queueType is passed through
        /// unchanged. xVals and yVals are optional without defaults, so omitting them sends
        /// Type.Missing, which reaches COM as a "parameter not found" VARIANT.
        /// </summary>
        [DispId(0x60020005)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern queue Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In] int queueType, [Optional, MarshalAs(UnmanagedType.Struct), In] object xVals, [Optional, MarshalAs(UnmanagedType.Struct), In] object yVals);
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }
    
    /// <summary>
    /// Exposes only enumeration, so its states can be read with foreach but not searched or created
    /// through this class.
    /// </summary>
    [Guid("0F0CFC0C-02ED-5220-B73A-DCED15614234")]
    [ComImport()]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class ResourcePictureStatesClass : IResourcePictureStates, ResourcePictureStates, System.Collections.IEnumerable
    {
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }
    
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport()]
    [Guid("90080AA6-17D0-11D0-BE81-0020AF0F614B")]
    public class ResourcePicturesClass : IResourcePictures, ResourcePictures, System.Collections.IEnumerable
    {
        [DispId(0x60020004)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern int Find([In] smFindType findType, [MarshalAs(UnmanagedType.BStr), In] string text, [Optional, DefaultParameterValue(1), In] int start);
        /// <summary>
        /// Creates a picture at integer coordinates x and y and returns it wrapped as the
        /// resourcePicture interface.
        /// </summary>
        [DispId(0x60020005)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern resourcePicture Create([In] int x, [In] int y);
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }
    
    [ComImport()]
    [Guid("719B0612-1580-11D0-BE7E-0020AF0F614B")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public class RoutesClass : IRoutes, Routes, System.Collections.IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x60020004)]
        public virtual extern int Find([In] smFindType findType, [MarshalAs(UnmanagedType.BStr), In] string text, [Optional, DefaultParameterValue(1), In] int start);
        /// <summary>
        /// srcStation and destStation must be COM objects supporting IDispatch, and Rotate and Flip
        /// are passed as booleans. As with QueuesClass.Create, omitting xVals and yVals sends
        /// Type.Missing rather than null.
        /// </summary>
        [DispId(0x60020005)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern route Create([MarshalAs(UnmanagedType.IDispatch), In] object srcStation, [MarshalAs(UnmanagedType.IDispatch), In] object destStation, [In] bool Rotate, [In] bool Flip, [Optional, MarshalAs(UnmanagedType.Struct), In] object xVals, [Optional, MarshalAs(UnmanagedType.Struct), In] object yVals);

        /// <summary>
        /// Enumerates routes through the same DISPID_NEWENUM and custom marshaler mechanism as the
        /// other collections.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }
}
