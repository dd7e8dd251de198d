/*
 * Declares .NET views of COM dual interfaces. The runtime supplies every call, so no member has a
 * body and each call goes to the COM object behind the reference. Every interface except IShape
 * derives from IEnumerable and pairs a Find with a GetEnumerator at DispId -4. Most also add
 * Create methods, whose returned interface pointers come back wrapped as runtime callable
 * wrappers. Those objects can be passed back into calls that take IDispatch arguments, such as
 * ISegments.Create or ISelection.Add. Each Guid is the interface ID the runtime asks the COM
 * object for, and each DispId is the id late-bound callers dispatch on, so neither may change;
 * warning 1591 is off because these public members have no XML docs.
 */
#pragma warning disable 1591

namespace Arena
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Interface ISegments
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("62CA0BC1-16EB-11D0-BE7F-0020AF0F614B")]
    [ComImport]
    public interface ISegments : System.Collections.IEnumerable
    {
        /// <summary>
        /// text goes out as a BSTR and findType as its integer value. When a C# caller leaves out
        /// start, DefaultParameterValue(1) makes it 1. The meaning of the returned int and how
        /// start is counted are decided by the server, and neither is checked here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743812)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Find([In] smFindType findType, 
            [In, MarshalAs(UnmanagedType.BStr)] string text,
            [In, Optional, DefaultParameterValue(1)] int start);
        
        /// <summary>
        /// srcStation and destStation are passed as IDispatch pointers, so they must be objects
        /// that can be exposed through IDispatch, such as wrappers this server returned. Rotate and
        /// Flip use the COM default for bool, VARIANT_BOOL. xVals and yVals are VARIANTs. When one
        /// is omitted, C# passes Type.Missing, which is marshaled as a VT_ERROR missing-parameter
        /// VARIANT rather than as an empty array.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743813)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Segment Create(
            [In, MarshalAs(UnmanagedType.IDispatch)] object srcStation,
            [In, MarshalAs(UnmanagedType.IDispatch)] object destStation,
            [In] bool Rotate, [In] bool Flip,
            [In, MarshalAs(UnmanagedType.Struct), Optional] object xVals,
            [In, MarshalAs(UnmanagedType.Struct), Optional] object yVals);
        
        /// <summary>
        /// DispId -4 is the standard COM enumerator slot. The custom marshaler wraps the returned
        /// IEnumVARIANT as an IEnumerator, which lets callers use foreach over the segments.
        /// TypeLibFunc FRestricted marks the member as restricted, so scripting clients do not see
        /// it by name.
        /// The enumerator reads the live COM collection. Whether items created or deleted during a
        /// foreach show up is decided by the COM server, not by this wrapper.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Interface ISeizeAreas
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("90080A91-17D0-11D0-BE81-0020AF0F614B")]
    [ComImport]
    public interface ISeizeAreas : System.Collections.IEnumerable
    {
        /// <summary>
        /// Same parameters and DispId as Find on the other collection interfaces. No shared base
        /// interface declares it, so code that must search several collection types through one
        /// static type can only reach Find by late binding.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743812)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Find([In] smFindType findType, 
            [In, MarshalAs(UnmanagedType.BStr)] string text,
            [In, Optional, DefaultParameterValue(1)] int start);
        
        /// <summary>
        /// Unlike ISegments.Create, xVals and yVals are not Optional here, so a C# caller must
        /// supply both. Each is sent as a VARIANT, and a managed array inside it becomes a
        /// SAFEARRAY. seizeType is a plain int, not an enum, so any value passes the .NET side
        /// unchecked.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743813)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SeizeArea Create(
            [In, MarshalAs(UnmanagedType.IDispatch)] object resourcePicture, 
            [In] int seizeType,
            [In, MarshalAs(UnmanagedType.Struct)] object xVals,
            [In, MarshalAs(UnmanagedType.Struct)] object yVals);
        
        /// <summary>
        /// Redeclaring GetEnumerator on this interface makes foreach over an ISeizeAreas reference
        /// bind to this member, which goes through DispId -4 and the enumerator marshaler.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Interface ISelection
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("79253502-1E06-11D0-BE86-0020AF0F614B")]
    [ComImport]
    public interface ISelection : System.Collections.IEnumerable
    {
        /// <summary>
        /// Takes the same arguments and default start as the other Find members. The parameterless
        /// void members that follow take no target, so whatever they act on is state held by the
        /// server-side object behind this reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743812)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Find([In] smFindType findType, 
            [In, MarshalAs(UnmanagedType.BStr)] string text,
            [In, Optional, DefaultParameterValue(1)] int start);

        /// <summary>
        /// shape is typed object, so the compiler accepts any value. A value that cannot be exposed
        /// as IDispatch fails during marshaling at run time, not at compile time.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743820)]
        void Add([In, MarshalAs(UnmanagedType.IDispatch)] object shape);

        /// <summary>
        /// These argument-less commands return nothing. A failing HRESULT from the server is
        /// therefore the only signal of failure, and it reaches .NET as a thrown COMException.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        void Cut();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743822)]
        void Copy();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743823)]
        void Duplicate();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743824)]
        void Delete();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743825)]
        void SelectAll();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743826)]
        void DeselectAll();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743827)]
        void Group();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743828)]
        void Ungroup();

        /// <summary>
        /// Takes no angle, so any amount of rotation is fixed by the server. Compare
        /// ISegments.Create, where Rotate is only a bool flag.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743829)]
        void Rotate();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743830)]
        void FlipHorizontal();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743831)]
        void FlipVertical();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743832)]
        void MoveToBottom();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743833)]
        void MoveToTop();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743834)]
        void SnapToGrid();

        /// <summary>
        /// offsetX and offsetY go to the server as 32-bit integers with no range check on the .NET
        /// side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743835)]
        void Move([In] int offsetX,[In] int offsetY);

        /// <summary>
        /// Items come out of the returned IEnumerator typed as object. Each is a COM wrapper, so
        /// callers must cast it to the interface they need.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();

        /// <summary>
        /// smAlignType crosses as its underlying integer. The enum's member values must therefore
        /// match what the server expects, or the server receives a different choice than the name
        /// suggests.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743840)]
        void Align([In] smAlignType AlignType);

        /// <summary>
        /// Takes smSpaceType while Align takes smAlignType. Because the two are distinct enum
        /// types, the compiler stops a value of one being passed to the other without a cast.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743841)]
        void Distribute([In] smSpaceType spaceType);
    }

    /// <summary>
    /// Interface IShape
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("A79F55B2-1314-11D0-BE7C-0020AF0F614B")]
    [ComImport]
    public interface IShape
    {
        /// <summary>
        /// IShape is not enumerable and declares only Edit and Resize. Edit takes and returns
        /// nothing, so a server failure surfaces only as a COMException.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743810)]
        void Edit();

        /// <summary>
        /// handle is passed as its smHandleType integer value. offsetX and offsetY are ints that
        /// reach the server unchecked.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743834)]
        void Resize([In] smHandleType handle,[In] int offsetX,[In] int offsetY);
    }

    /// <summary>
    /// Interface IShapes
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("A79F55B0-1314-11D0-BE7C-0020AF0F614B")]
    [ComImport]
    public interface IShapes : System.Collections.IEnumerable
    {
        /// <summary>
        /// Identical in shape to Find on ISegments. The returned int is passed through as the
        /// server gives it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743812)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Find([In] smFindType findType, 
            [In, MarshalAs(UnmanagedType.BStr)] string text,
            [In, Optional, DefaultParameterValue(1)] int start);

        /// <summary>
        /// The four ints form two points as x,y pairs, in parameter order. All four are int, so
        /// swapping x and y compiles without error.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743813)]
        [return: MarshalAs(UnmanagedType.Interface)]
        shape CreateLine([In] int firstPointX,[In] int firstPointY,[In] int secondPointX,[In] int secondPointY);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743814)]
        [return: MarshalAs(UnmanagedType.Interface)]
        shape CreateBox([In] int firstPointX,[In] int firstPointY,[In] int secondPointX,[In] int secondPointY);

        /// <summary>
        /// xValues and yValues are sent as two separate VARIANTs. Any rule tying their lengths
        /// together is enforced, if at all, by the server, and neither argument may be omitted.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743815)]
        [return: MarshalAs(UnmanagedType.Interface)]
        shape CreatePolyline(
            [In, MarshalAs(UnmanagedType.Struct)] object xValues,
            [In, MarshalAs(UnmanagedType.Struct)] object yValues);
              
        /// <summary>
        /// Takes the same two VARIANT arrays as CreatePolyline but dispatches on its own DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743816)]
        [return: MarshalAs(UnmanagedType.Interface)]
        shape CreatePolygon(
            [In, MarshalAs(UnmanagedType.Struct)] object xValues,
            [In, MarshalAs(UnmanagedType.Struct)] object yValues);

        /// <summary>
        /// Same VARIANT pair as CreatePolyline and CreatePolygon. Neither argument is Optional.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743817)]
        [return: MarshalAs(UnmanagedType.Interface)]
        shape CreateBezier(
            [In, MarshalAs(UnmanagedType.Struct)] object xValues,
            [In, MarshalAs(UnmanagedType.Struct)] object yValues);

        /// <summary>
        /// The order is fixed: the upperLeft and lowerRight pair first, then the startPoint and
        /// endPoint pair. Because all eight are int, passing the groups in the wrong order still
        /// compiles.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743818)]
        [return: MarshalAs(UnmanagedType.Interface)]
        shape CreateArc(
            [In] int upperLeftX,
            [In] int upperLeftY,
            [In] int lowerRightX,
            [In] int lowerRightY,
            [In] int startPointX,
            [In] int startPointY,
            [In] int endPointX,
            [In] int endPointY);

        /// <summary>
        /// Takes the first four arguments of CreateArc, in the same order.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743819)]
        [return: MarshalAs(UnmanagedType.Interface)]
        shape CreateEllipse(
            [In] int upperLeftX, 
            [In] int upperLeftY,
            [In] int lowerRightX,
            [In] int lowerRightY);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743820)]
        [return: MarshalAs(UnmanagedType.Interface)]
        shape CreateText(
            [In] int bottomLeftX, 
            [In] int bottomLeftY, 
            [In, MarshalAs(UnmanagedType.BStr)] string @string, 
            [In, MarshalAs(UnmanagedType.BStr)] string fontName, 
            [In] int height, 
            [In] int angle, 
            [In] bool bold, 
            [In] bool italic, 
            [In] bool underline);

        /// <summary>
        /// TypeLibFunc FHidden marks this Add as hidden in the type library. It stays callable from
        /// .NET.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1610743821)]
        void Add([In, MarshalAs(UnmanagedType.IDispatch)] object shape);

        /// <summary>
        /// FHidden on Add and FRestricted here only mark the type-library metadata. The runtime
        /// ignores them for calls, so both members stay callable from .NET.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Interface IStations
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("F009A300-E6A1-11CF-BE58-0020AF0F614B")]
    [ComImport]
    public interface IStations : System.Collections.IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743812)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Find([In] smFindType findType, 
            [In, MarshalAs(UnmanagedType.BStr)] string text,
            [In, Optional, DefaultParameterValue(1)] int start);

        /// <summary>
        /// The simplest Create here: one x,y point, with the new item wrapped and returned as
        /// station.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743813)]
        [return: MarshalAs(UnmanagedType.Interface)]
        station Create([In] int x,[In] int y);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Interface IStatusClocks
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("F44AA17A-18AA-11D0-BE81-0020AF0F614B")]
    [ComImport]
    public interface IStatusClocks : System.Collections.IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743812)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Find([In] smFindType findType, 
            [In, MarshalAs(UnmanagedType.BStr)] string text,
            [In, Optional, DefaultParameterValue(1)] int start);

        /// <summary>
        /// Thirteen positional arguments, none Optional, so every caller supplies all of them.
        /// digital and military cross as VARIANT_BOOL and unitsPerHour as a double. The start time
        /// fields and the three colors are plain ints with no check on the .NET side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743813)]
        [return: MarshalAs(UnmanagedType.Interface)]
        statusClock Create([In] int x1,[In] int y1,[In] int x2,[In] int y2,[In] bool digital,[In] bool military,[In] double unitsPerHour,[In] int StartHour,[In] int StartMinute,[In] int StartSecond,[In] int BorderColor,[In] int areaColor,[In] int fontColor);
        
        /// <summary>
        /// The attributes are listed in a different order than on ISegments. Attribute order has no
        /// effect, and the member still binds to DispId -4.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Interface IStatusDates
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("F44AA176-18AA-11D0-BE81-0020AF0F614B")]
    [ComImport]
    public interface IStatusDates : System.Collections.IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743812)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Find([In] smFindType findType,
            [In, MarshalAs(UnmanagedType.BStr)] string text,
            [In, Optional, DefaultParameterValue(1)] int start);

        /// <summary>
        /// Seventeen arguments. dateType, DateFormat and dateUnits cross as integers. StartMonth,
        /// StartDay and StartYear are separate unchecked ints, so an out-of-range month or day
        /// reaches the server unchanged. fontName goes as a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743813)]
        [return: MarshalAs(UnmanagedType.Interface)]
        statusDate Create(
            [In] int x1,
            [In] int y1, 
            [In] int x2, 
            [In] int y2, 
            [In] smDateDisplayType dateType, 
            [In] smDateFormatType DateFormat, 
            [In] smDateUnitType dateUnits, 
            [In] int StartMonth, 
            [In] int StartDay, 
            [In] int StartYear, 
            [In] int StartHour, 
            [In] int StartMinute, 
            [In] int StartSecond, 
            [In] int BorderColor, 
            [In] int areaColor, 
            [In] int fontColor,
            [In, MarshalAs(UnmanagedType.BStr)] string fontName);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Interface IStatusHistograms
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("F44AA182-18AA-11D0-BE81-0020AF0F614B")]
    [ComImport]
    public interface IStatusHistograms : System.Collections.IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743812)]
        [return: MarshalAs(UnmanagedType.I4)]
        int Find([In] smFindType findType, 
            [In, MarshalAs(UnmanagedType.BStr)] string text,
            [In, Optional, DefaultParameterValue(1)] int start);

        /// <summary>
        /// Sixteen arguments; expression goes as a BSTR and minimum and maximum as doubles. Nothing
        /// on the .NET side checks that minimum is below maximum or that numCells is positive.
        /// CumulativeLine and ExteriorCells cross as VARIANT_BOOL and BorderType as its integer
        /// value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743813)]
        [return: MarshalAs(UnmanagedType.Interface)]
        statusHistogram Create(
            [In] int x1,
            [In] int y1,
            [In] int x2,
            [In] int y2,
            [In, MarshalAs(UnmanagedType.BStr)] string expression,
            [In] double minimum,
            [In] double maximum,
            [In] int numCells,
            [In] bool CumulativeLine,
            [In] bool ExteriorCells,
            [In] smBorderType BorderType,
            [In] int BarColor,
            [In] int BarFrameColor,
            [In] int cumulLineColor,
            [In] int BorderColor,
            [In] int areaColor);
        
        /// <summary>
        /// Because IStatusHistograms derives from IEnumerable, LINQ's Cast&lt;T&gt;() and
        /// OfType&lt;T&gt;() apply to it directly, which turns the object items into typed
        /// wrappers.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        System.Collections.IEnumerator GetEnumerator();
    }
}
