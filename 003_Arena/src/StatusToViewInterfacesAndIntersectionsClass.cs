/*
 * Declares the managed side of COM automation interfaces for a view and for several shape
 * collections, plus one creatable coclass for intersections. Every member is a runtime-implemented
 * stub, so a call passes through the runtime callable wrapper to the COM server with its arguments
 * marshalled as the attributes state. The collection interfaces share one pattern: an enumerator
 * at DispId -4, Find at 0x60020004 and Create at 0x60020005, with each Create returning its result
 * as an interface pointer. The coclasses viewClass, statusPlotClass and transporterPictureClass
 * implement these interfaces and repeat their DispIds, so a DispId changed here must be changed
 * there too.
 */
namespace Arena
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// This is a dual interface, callable both through the vtable and through IDispatch. Member
    /// order and DispIds must follow the type library, so members must not be reordered, added or
    /// removed.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("79253501-1E06-11D0-BE86-0020AF0F614B")]
    public interface IView
    {
        /// <summary>
        /// Every member is an InternalCall with a Runtime code type, so the calls go through the
        /// COM proxy and no managed body exists. The DispIds must match the type library exactly,
        /// or late-bound callers reach the wrong method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020003)]
        void ZoomAll();
        /// <summary>
        /// ZoomHome through ZoomOut take no arguments, so the DispId alone selects the command.
        /// DispIds 0x60020004 to 0x60020008 are consecutive, and each must keep its own number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)]
        void ZoomHome();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)]
        void ZoomSelected();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020006)]
        void ZoomMax();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020007)]
        void ZoomIn();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020008)]
        void ZoomOut();
        /// <summary>
        /// The named view goes as a plain interface pointer (UnmanagedType.Interface), not as
        /// IDispatch as in PanToObject, so the argument must be an object that exposes the
        /// namedView interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020009)]
        void ZoomView([In, MarshalAs(UnmanagedType.Interface)] namedView namedView);
        /// <summary>
        /// For example, ZoomRegion(0, 0, 100, 50) asks for the box with its upper-left corner at
        /// (0, 0) and its lower-right corner at (100, 50). Only integer coordinates are accepted,
        /// so fractional positions must be rounded before the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000a)]
        void ZoomRegion([In] int upperLeftX, [In] int upperLeftY, [In] int lowerRightX, [In] int lowerRightY);
        /// <summary>
        /// On this COM interface the bool center marshals by default as a VARIANT_BOOL, where true
        /// is -1 and false is 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000b)]
        void PanToObject([In, MarshalAs(UnmanagedType.IDispatch)] object shape, [In] bool center);
        /// <summary>
        /// Paste takes only a target point, x then y. No argument names what is pasted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000c)]
        void Paste([In] int x, [In] int y);
        /// <summary>
        /// style marshals as its underlying int. A cast such as (smWindowStyleType)4 still compiles
        /// and is sent unchanged, even though no member of smWindowStyleType has that value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000d)]
        void Show([In] smWindowStyleType style);
        /// <summary>
        /// The getter and setter share one DispId because COM treats them as the get and put halves
        /// of a single indexed property. The layer argument is the index, so it must be passed on
        /// both calls.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        [DispId(0x60020028)]
        bool get_RunLayer([In] smLayerType layerNum);
        /// <summary>
        /// The new flag comes after the layer index, matching the put order in which the dispatch
        /// value argument is last.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        [DispId(0x60020028)]
        void set_RunLayer([In] smLayerType layerNum, [In] bool value);
        /// <summary>
        /// DispIds jump from 0x6002000d to 0x60020028 and then to 0x6002002d. The gaps are not free
        /// slots to fill, because each number must match the type library.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002002d)]
        void Print();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002002e)]
        void PrintOut();
    }

    /// <summary>
    /// Members are declared in the order GetEnumerator, Create, Find, while the DispIds put Find
    /// (0x60020004) before Create (0x60020005). For a dual interface, declaration order sets the
    /// vtable slot and DispId sets the dispatch number, so each must match the type library on its
    /// own.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("F44AA175-18AA-11D0-BE81-0020AF0F614B")]
    public interface IStatusVariables : IEnumerable
    {
        /// <summary>
        /// DispId -4 is the COM NewEnum slot, and the custom marshaler turns the returned
        /// IEnumVARIANT into a .NET IEnumerator, so foreach works over this collection. The
        /// marshaler is named by full assembly identity, so the CustomMarshalers assembly must
        /// resolve at run time or enumeration fails.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")][TypeLibFunc(TypeLibFuncFlags.FRestricted), DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// x1, y1 and x2, y2 give two corner points, and BorderColor, areaColor and fontColor are
        /// colour values passed as plain ints. The three strings travel as BSTRs, and the result
        /// comes back as a StatusVariable interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x60020005)]
        StatusVariable Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In, MarshalAs(UnmanagedType.BStr)] string expression, [In, MarshalAs(UnmanagedType.BStr)] string Format, [In] bool fixedPoint, [In] int BorderColor, [In] int areaColor, [In] int fontColor, [In, MarshalAs(UnmanagedType.BStr)] string fontName);
        /// <summary>
        /// start is optional with a default of 1, so a call of Find(type, text) is sent to the
        /// server as Find(type, text, 1). The result is a plain int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x60020004)]
        int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In, Optional, DefaultParameterValue(1)] int start);
    }

    /// <summary>
    /// DefaultMember names "shape" as the default dispatch member, so late-bound code that uses the
    /// object as a value reaches that member.
    /// </summary>
    [ComImport, DefaultMember("shape"), Guid("F44AA188-18AA-11D0-BE81-0020AF0F614B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IStatusPlot
    {
        /// <summary>
        /// statusPlotClass.AddExpression has the same DispId 0x60020003 and the same signature, so
        /// the two declarations must change together.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020003)]
        void AddExpression([In, MarshalAs(UnmanagedType.BStr)] string expr, [In] int minimum, [In] int maximum, [In] int numberHistoryPoints, [In] bool stepped, [In] int color);
    }

    /// <summary>
    /// Its Create returns the lowercase statusPlot interface, which statusPlotClass implements
    /// alongside IStatusPlot.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("F44AA186-18AA-11D0-BE81-0020AF0F614B")]
    public interface IStatusPlots : IEnumerable
    {
        /// <summary>
        /// The new modifier hides IEnumerable.GetEnumerator, so a call through this interface
        /// reaches the COM enumerator at DispId -4. FRestricted marks the member as not meant to be
        /// called directly from macro languages.
        /// </summary>
        [DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// Unlike IStatusVariables.Create, this Create takes no expression. TimeRange is a double,
        /// and FillArea and xlabels go as VARIANT_BOOLs. Border and refresh are sent as the ints of
        /// their enums; for refresh that means 0 (smRefreshNone) to 4 (smRefreshFull).
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020005)]
        statusPlot Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In] double TimeRange, [In] bool FillArea, [In] bool xlabels, [In] smBorderType Border, [In] smRefreshType refresh, [In] int areaColor, [In] int BorderColor, [In] int FillColor);
        /// <summary>
        /// Same signature and DispId as Find on the other collections, and start again defaults to
        /// 1.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)]
        int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In, Optional, DefaultParameterValue(1)] int start);
    }

    /// <summary>
    /// Members here are declared as Find, Create, GetEnumerator, which differs from the order in
    /// IStatusPlots. Because declaration order fixes vtable slots, this order must be kept as it
    /// is.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("F44AA17E-18AA-11D0-BE81-0020AF0F614B")]
    public interface IStatusLevels : IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x60020004)]
        int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In, Optional, DefaultParameterValue(1)] int start);
        /// <summary>
        /// expression is the only string argument. minimum and maximum are doubles, and levelType
        /// and levelDirection pass as enum ints. Three int colours follow in order: empty, border,
        /// then fill.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x60020005)]
        statusLevel Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In, MarshalAs(UnmanagedType.BStr)] string expression, [In] smLevelDisplayType levelType, [In] smLevelDirectionType levelDirection, [In] double minimum, [In] double maximum, [In] int emptyColor, [In] int BorderColor, [In] int FillColor);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FRestricted), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Create here takes the storage type as a raw int stgType rather than as an enum, so any int
    /// value is passed to the server unchanged.
    /// </summary>
    [ComImport, Guid("3A5D0949-1713-11D0-BE7F-0020AF0F614B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IStorageAreas : IEnumerable
    {
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FRestricted)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// xVals and yVals marshal as VARIANTs (UnmanagedType.Struct) and are both optional, so a
        /// caller may leave out one or both. The four corner ints and stgType are required.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x60020005)]
        StorageArea Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In] int stgType, [Optional, In, MarshalAs(UnmanagedType.Struct)] object xVals, [In, Optional, MarshalAs(UnmanagedType.Struct)] object yVals);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)]
        int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In, Optional, DefaultParameterValue(1)] int start);
    }

    [ComImport, Guid("4FD5A6D3-77D4-11D1-BD04-0020AF0F614B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface ISubmodels : IEnumerable
    {
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")][DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        new IEnumerator GetEnumerator();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)]
        int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In, Optional, DefaultParameterValue(1)] int start);
        /// <summary>
        /// Create takes Name as a BSTR and a single point x, y, unlike the two-corner Create of the
        /// status collections. The result comes back as a Submodel interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][return: MarshalAs(UnmanagedType.Interface)][DispId(0x60020005)]
        Submodel Create([In, MarshalAs(UnmanagedType.BStr)] string Name, [In] int x, [In] int y);
    }

    /// <summary>
    /// transporterPictureClass implements this interface with the same SetPicture DispId, so any
    /// change here must be matched there.
    /// </summary>
    [ComImport, DefaultMember("shape"), Guid("90080AA0-17D0-11D0-BE81-0020AF0F614B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface ITransporterPicture
    {
        /// <summary>
        /// pictureFile lists its In and MarshalAs attributes in the opposite order to State.
        /// Attribute order has no effect on marshalling, and both strings go as BSTRs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020003)]
        void SetPicture([In, MarshalAs(UnmanagedType.BStr)] string State, [MarshalAs(UnmanagedType.BStr), In] string pictureFile, [In] int pictureIndex);
    }

    /// <summary>
    /// This collection declares only enumeration, with no Find or Create, so its states can be
    /// reached only by enumerating them.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("0F0CFC0C-02ED-4222-B73A-DCED15614234")]
    public interface ITransporterPictureStates : IEnumerable
    {
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")][DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        new IEnumerator GetEnumerator();
    }

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("90080A9E-17D0-11D0-BE81-0020AF0F614B")]
    public interface ITransporterPictures : IEnumerable
    {
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")][TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4)]
        new IEnumerator GetEnumerator();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)]
        int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In, Optional, DefaultParameterValue(1)] int start);
        /// <summary>
        /// Create takes only a point x, y and returns the lowercase transporterPicture interface,
        /// which transporterPictureClass implements.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x60020005)]
        transporterPicture Create([In] int x, [In] int y);
    }

    /// <summary>
    /// FCanCreate lets this coclass be created with new, which activates the COM object by its
    /// GUID. ClassInterfaceType.None means no class interface is generated, so callers reach it
    /// only through the interfaces it implements.
    /// </summary>
    [ComImport, ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("930891D2-16E4-11D0-BE7F-0020AF0F614B")]
    public class IntersectionsClass : IIntersections, Intersections, IEnumerable
    {
        /// <summary>
        /// Find keeps DispId 0x60020004 and the optional start of 1 that every collection interface
        /// here uses.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60020004)]
        public virtual extern int Find([In] smFindType findType, [In, MarshalAs(UnmanagedType.BStr)] string text, [In, Optional, DefaultParameterValue(1)] int start);
        /// <summary>
        /// Create places an intersection at one point, x then y, and returns it as an intersection
        /// interface pointer.
        /// </summary>
        [DispId(0x60020005)][return: MarshalAs(UnmanagedType.Interface)][MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern intersection Create([In] int x, [In] int y);
        /// <summary>
        /// This single public GetEnumerator also implicitly implements IEnumerable.GetEnumerator,
        /// so foreach over an IntersectionsClass uses this COM-backed enumerator.
        /// </summary>
        [DispId(-4)][return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")][MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        public virtual extern IEnumerator GetEnumerator();
    }
}
