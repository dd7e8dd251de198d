/*
 * Declares managed views of COM automation interfaces for arena objects: panels, parking areas,
 * queues, resource pictures and routes. None of these types has a managed body; the runtime builds
 * each member's call into the native object, and strings, object arguments and enumerators are
 * converted by the marshalling attributes. The collection interfaces share one pattern: a Find
 * lookup, factory methods that return new items, and a GetEnumerator that lets C# foreach walk the
 * native collection. Callers get instances from the wider object model, because ComImport
 * interfaces cannot be created with new.
 */
using System;
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Arena
{
    /// <summary>
    /// Without an InterfaceType attribute a ComImport interface is treated as dual, so calls go
    /// through native vtable slots after the IDispatch methods in declaration order; reordering or
    /// inserting members changes which native slot each call reaches.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("8D07D923-CC9C-11CF-ABE1-F1615BB39860")]
    [ComImport, DefaultMember("Name")]
    public interface IPanel
    {
        /// <summary>
        /// InternalCall with Runtime code type means the CLR generates the COM call stub, so there
        /// is nothing managed to step into or edit here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)]
        void Detach();
    }

    /// <summary>
    /// The panel collection adds Find and Attach on top of enumeration.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("D2235D84-E4C7-11CF-96E7-0020AF6D0CAD")]
    [ComImport]
    public interface IPanels : IEnumerable
    {
        /// <summary>
        /// When start is omitted, callers pass 1 through DefaultParameterValue; text is converted
        /// to a BSTR for the call and freed after it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)]
        int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In, Optional, DefaultParameterValue(1)] int start);
        /// <summary>
        /// Attach sends only a panel name as a BSTR and gets back a panel interface pointer that
        /// the runtime wraps.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)]
        [return: MarshalAs(UnmanagedType.Interface)]
        panel Attach([In, MarshalAs(UnmanagedType.BStr)] string panelName);
        /// <summary>
        /// DispId -4 is the standard new-enum slot; the custom marshaler wraps the returned
        /// IEnumVARIANT as an IEnumerator, and the new keyword makes foreach bind to this member
        /// instead of the inherited IEnumerable one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// The parking-area collection has two factories that differ only in the owner object they
    /// take, a station or an intersection.
    /// </summary>
    [Guid("90080AAC-17D0-11D0-BE81-0020AF0F614B")]
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IParkingAreas : IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)]
        int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In, Optional, DefaultParameterValue(1)] int start);
        /// <summary>
        /// station is passed as an IDispatch pointer, so it must be a COM object or a COM-visible
        /// managed object; xVals and yVals go across as VARIANTs, so an array passed here is sent
        /// as a SAFEARRAY.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)]
        ParkingArea CreateStationParkingArea([In, MarshalAs(UnmanagedType.IDispatch)] object station, [In] int parkingType, [In, MarshalAs(UnmanagedType.Struct)] object xVals, [In, MarshalAs(UnmanagedType.Struct)] object yVals);
        /// <summary>
        /// Same argument handling as the station factory, with an intersection object as owner.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x60020006), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        ParkingArea CreateIntersectionParkingArea([In, MarshalAs(UnmanagedType.IDispatch)] object intersection, [In] int parkingType, [In, MarshalAs(UnmanagedType.Struct)] object xVals, [In, MarshalAs(UnmanagedType.Struct)] object yVals);
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// The queue collection pairs a lookup with a coordinate-based factory.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("3A5D0941-1713-11D0-BE7F-0020AF0F614B")]
    [ComImport]
    public interface IQueues : IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)]
        int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [Optional, In, DefaultParameterValue(1)] int start);
        /// <summary>
        /// For an [Optional] object parameter with no default, the C# compiler passes Type.Missing,
        /// so leaving out xVals or yVals sends the native side a parameter-not-found VARIANT rather
        /// than null.
        /// </summary>
        [DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        queue Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In] int queueType, [Optional, In, MarshalAs(UnmanagedType.Struct)] object xVals, [Optional, MarshalAs(UnmanagedType.Struct), In] object yVals);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// A single picture object whose pictures are keyed by a State string.
    /// </summary>
    [Guid("90080AA4-17D0-11D0-BE81-0020AF0F614B"), ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("shape")]
    public interface IResourcePicture
    {
        /// <summary>
        /// The State string passed to SetPicture is the same key that DeletePicture takes, so a
        /// picture set under one State is removed by passing that State.
        /// </summary>
        [DispId(0x60020003), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetPicture([In, MarshalAs(UnmanagedType.BStr)] string State, [In, MarshalAs(UnmanagedType.BStr)] string pictureFile, [In] int pictureIndex);
        [DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DeletePicture([In, MarshalAs(UnmanagedType.BStr)] string State);
    }

    /// <summary>
    /// Exposes only enumeration of the picture states, with no Find or Create.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("0F0CFC0C-02ED-4220-B73A-DCED15614234")]
    public interface IResourcePictureStates : IEnumerable
    {
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Same Find and enumeration pattern as the other collections; its factory takes only a
    /// position.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("90080AA2-17D0-11D0-BE81-0020AF0F614B"), ComImport]
    public interface IResourcePictures : IEnumerable
    {
        [DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In, Optional, DefaultParameterValue(1)] int start);
        /// <summary>
        /// x and y are plain ints passed by value; the result comes back as a resourcePicture
        /// interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)]
        [return: MarshalAs(UnmanagedType.Interface)]
        resourcePicture Create([In] int x, [In] int y);
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// The route collection creates items that join two station objects.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("41126800-E69F-11CF-BE58-0020AF0F614B"), ComImport]
    public interface IRoutes : IEnumerable
    {
        [DispId(0x60020004), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int Find([In] smFindType findType, [MarshalAs(UnmanagedType.BStr), In] string text, [In, Optional, DefaultParameterValue(1)] int start);
        /// <summary>
        /// Both stations are sent as IDispatch pointers and Rotate and Flip as booleans; the
        /// optional xVals and yVals follow the same Type.Missing rule as in the queue factory.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x60020005), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        route Create([In, MarshalAs(UnmanagedType.IDispatch)] object srcStation, [In, MarshalAs(UnmanagedType.IDispatch)] object destStation, [In] bool Rotate, [In] bool Flip, [In, Optional, MarshalAs(UnmanagedType.Struct)] object xVals, [In, MarshalAs(UnmanagedType.Struct), Optional] object yVals);
        /// <summary>
        /// Enumerating routes follows the same new-enum path as the other collections, so foreach
        /// over an IRoutes yields each native item through the custom marshaler.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }
}
