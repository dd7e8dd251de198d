/*
 * Declares managed views of COM interfaces implemented by native objects, so .NET code can call
 * those objects, receive a status callback, and walk native collections with foreach. Each
 * interface is ComImport with a fixed Guid, which the runtime uses in QueryInterface to obtain the
 * native pointer. Calls go through the vtable in declaration order, or through IDispatch by DispId
 * for the dual interfaces. Most collection interfaces share one shape: a Find by text whose start
 * defaults to 1, a Create that returns a typed object, and a DISPID_NEWENUM enumerator that a
 * custom marshaler converts for foreach. The managed side holds no state; each call goes straight
 * to the native object.
 */
namespace Arena {

    /// <summary>
    /// Dual interface: TypeLibType sets the dual and dispatchable flags, so calls
    /// can bind by vtable slot or late-bind through IDispatch. In a ComImport interface the
    /// declaration order is the vtable slot order, so reordering, inserting or removing members
    /// shifts every later slot and calls the wrong native method.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("8D07D922-CC9C-11CF-ABE1-F1615BB39860")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Reflection.DefaultMemberAttribute("Name")]
    public interface IArenaApp {
        /// <summary>
        /// There is no managed body: InternalCall together with ComImport makes the runtime forward
        /// the call to the native vtable slot. None of the members in this file uses PreserveSig,
        /// so a failing HRESULT surfaces as a COMException rather than as a return value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743817)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Quit();
        
        /// <summary>
        /// Like Quit, this takes no arguments and acts only on the native side. Its DispId is
        /// unique within IArenaApp, so late-bound callers reach it without depending on its slot
        /// position.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743818)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Activate();
        
        /// <summary>
        /// The enum argument crosses as its underlying integer value. [In] marks the data as
        /// one-way, so nothing is copied back to the caller after the call returns.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743819)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Show([System.Runtime.InteropServices.In()] smWindowStyleType style);
        
        /// <summary>
        /// Vtable binding ignores the member's name and uses only its slot, and late binding uses
        /// the DispId. The contract therefore rests on position and DispId rather than on the
        /// lower-case spelling.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743823)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void refresh();
        
        /// <summary>
        /// FHidden marks this member hidden in the type library. It stays callable but is
        /// left out of browsers and IntelliSense. Its slot must still be kept to preserve vtable
        /// order.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743824)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void EventFilter([System.Runtime.InteropServices.In()] smEventFilterOption nOption, [System.Runtime.InteropServices.In()] int nValue);
        
        /// <summary>
        /// The bool result uses the default marshaling for COM interface methods, VARIANT_BOOL, so
        /// any nonzero native value reads as true and zero reads as false. Like EventFilter, this
        /// member is hidden but keeps its slot.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743825)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool HasFeature([System.Runtime.InteropServices.In()] int feature);
        
        /// <summary>
        /// The marshaler allocates a BSTR from the managed string for the duration of the call and
        /// frees it afterwards. A null managed string arrives as a null BSTR, and the native side
        /// decides how to treat it.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743827)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void InvokeAddIn([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string AddInName);
        
        /// <summary>
        /// The text crosses with the same BSTR marshaling as InvokeAddIn. Because the parameter is
        /// [In] only, any change the native side makes to the buffer is not copied back into the
        /// managed string.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743828)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetStatusBarText([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text);
    }

    /// <summary>
    /// Event sink interface: InterfaceIsIUnknown makes it IUnknown-only, so the source calls it
    /// strictly by vtable slot and there is no DispId fallback. The parameter order and types must
    /// match the source exactly. TypeLibType FOleAutomation marks it OLE-automation compatible.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("1A931461-CBED-11D2-84FD-00104BDE02F4")]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
    public interface IArenaEvents {
        /// <summary>
        /// A managed class that implements this interface is what the native source calls. The two
        /// ints pass through unchanged, and sText is converted from a BSTR to a managed string
        /// before the method body runs. Renaming the parameters is harmless, but changing their
        /// types or order breaks the call frame the source builds.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void StatusNotification([System.Runtime.InteropServices.In()] int nType, [System.Runtime.InteropServices.In()] int nInfo, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string sText);
    }

    /// <summary>
    /// The default member is "shape", so late-bound callers that omit a member name reach it.
    /// Source and Destination are hidden (TypeLibFunc FHidden) but keep their vtable slots.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("F8959803-1D22-11D0-BE84-0020AF0F614B")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Reflection.DefaultMemberAttribute("shape")]
    public interface IConnection {
        /// <summary>
        /// The returned interface pointer is wrapped in a runtime callable wrapper typed as Module,
        /// and a null native pointer comes back as null. If the native object does not support the
        /// Module interface, the cast to it fails when the wrapper is used.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743811)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Module Source();
        
        /// <summary>
        /// This slot sits directly after Source in the vtable, so swapping the two declarations
        /// would send each call to the other native method.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743812)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Module Destination();
        
        /// <summary>
        /// The runtime caches wrappers per COM identity, so calling this twice for the same native
        /// object returns the same managed wrapper instance.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743815)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        shape From();
        
        /// <summary>
        /// Pairs with From. Both DispIds must match the native type library exactly, because
        /// late-bound callers pass these numbers to Invoke.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743816)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        shape To();
        
        /// <summary>
        /// Returns a shape through the same interface marshaling as From. Its position after To
        /// fixes its vtable slot.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743817)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        shape SourceConnectionPoint();
        
        /// <summary>
        /// This is the last slot of IConnection. Appending a new member after it would not shift
        /// existing slots, but inserting a member before it would.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743818)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        shape DestinationConnectionPoint();
    }
    
    /// <summary>
    /// A connection collection. Redeclaring GetEnumerator below with DispId -4 satisfies
    /// IEnumerable, so foreach over an IConnections reference walks the native enumerator directly.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("F8959801-1D22-11D0-BE84-0020AF0F614B")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface IConnections : System.Collections.IEnumerable {
        /// <summary>
        /// start is optional with a metadata default of 1. So Find(t, "A") from C# compiles to
        /// Find(t, "A", 1), and the native side always receives an explicit value. The int result
        /// is passed back unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743812)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int Find([System.Runtime.InteropServices.In()] smFindType findType, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(1)] int start);
        
        /// <summary>
        /// srcModule and destModule are marshaled as IDispatch pointers, so the objects passed in
        /// must expose IDispatch. The six trailing arguments are optional VARIANTs. For example,
        /// Create(a, b) sends two dispatch pointers followed by six VARIANTs that Type.Missing
        /// marks as missing parameters. Arrays passed as xPoints or yPoints travel as SAFEARRAY
        /// VARIANTs.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743813)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Arena.Connection Create([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object srcModule, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object destModule, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object srcOperand, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object destOperand, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object srcRepeatIndex, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object destRepeatIndex, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object xPoints, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object yPoints);
        
        /// <summary>
        /// DispId -4 is DISPID_NEWENUM, and FRestricted marks it restricted. The custom marshaler
        /// converts the native IEnumVARIANT into an IEnumerator, which is what makes foreach work.
        /// Changing the marshaler string breaks loading of the wrapper type.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// A distance collection with the same Find, Create and enumerator pattern as IConnections. Its
    /// DispIds start their own numbering, so equal values in other interfaces do not clash.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("DD6B8A11-16FC-11D0-BE7F-0020AF0F614B")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface IDistances : System.Collections.IEnumerable {
        /// <summary>
        /// Same contract as IConnections.Find: the start argument defaults to 1 when omitted, and
        /// the result comes straight from the native method.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743812)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int Find([System.Runtime.InteropServices.In()] smFindType findType, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(1)] int start);
        
        /// <summary>
        /// srcStation and destStation must expose IDispatch. Rotate and Flip are required and
        /// marshal as VARIANT_BOOL, so true crosses as -1 and false as 0. xVals and yVals are
        /// optional VARIANTs that arrive as missing parameters when the caller leaves them out.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743813)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Arena.Distance Create([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object srcStation, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object destStation, [System.Runtime.InteropServices.In()] bool Rotate, [System.Runtime.InteropServices.In()] bool Flip, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object xVals, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object yVals);
        
        /// <summary>
        /// Uses the same marshaler conversion as the IConnections enumerator. foreach yields each
        /// element typed as object, so callers cast each one to the interface they expect.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Dual interface whose default member is Name, so late-bound access without a member name
    /// resolves there. Do is its single declared member and can be reached by vtable or by DispId.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("312DF424-43BF-11D0-BEA4-0020AF0F614B")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Reflection.DefaultMemberAttribute("Name")]
    public interface IEmbedded {
        /// <summary>
        /// verb is optional with a default of 0, so Do() and Do(0) make the same native call. Any
        /// other value is passed through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743812)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Do([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(0)] int verb);
    }

    /// <summary>
    /// A collection of embedded objects, following the same Find, Create and foreach pattern as the
    /// other collection interfaces here.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("312DF421-43BF-11D0-BEA4-0020AF0F614B")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface IEmbeddeds : System.Collections.IEnumerable {
        /// <summary>
        /// Omitting start passes 1. Any other start value, including zero or a negative number, is
        /// passed to the native side without a managed check.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743812)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int Find([System.Runtime.InteropServices.In()] smFindType findType, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(1)] int start);
        
        /// <summary>
        /// embeddedFile crosses as a BSTR and Type as the enum's integer. The coordinates are plain
        /// ints: Create(path, t, 100, 200) passes 100 and 200 with no conversion on the managed
        /// side.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743813)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Arena.Embedded Create([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string embeddedFile, [System.Runtime.InteropServices.In()] smActiveXType Type, [System.Runtime.InteropServices.In()] int upperLeftX, [System.Runtime.InteropServices.In()] int upperLeftY);
        
        /// <summary>
        /// Converts the native IEnumVARIANT for foreach in the same way as the other collection
        /// enumerators.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Declares only the enumerator, so the managed side can iterate these states but cannot search
    /// or create them through this interface.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("0F0CFC0C-02ED-4226-B73A-DCED15614234")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface IEntityPictureStates : System.Collections.IEnumerable {
        /// <summary>
        /// Because this enumerator is the only member, it occupies the interface's single declared
        /// slot, and foreach depends entirely on it.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// A collection of entity pictures, following the same Find, Create and enumerator layout as
    /// IGlobalPictures and IIntersections.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("90080A95-17D0-11D0-BE81-0020AF0F614B")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface IEntityPictures : System.Collections.IEnumerable {
        /// <summary>
        /// The start argument defaults to 1 when omitted, and the text crosses as a BSTR freed
        /// after the call.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743812)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int Find([System.Runtime.InteropServices.In()] smFindType findType, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(1)] int start);
        
        /// <summary>
        /// x and y pass as plain ints. For example, Create(10, 20) sends exactly 10 and 20, and the
        /// returned pointer is wrapped as entityPicture.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743813)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Arena.entityPicture Create([System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);
        
        /// <summary>
        /// foreach over IEntityPictures goes through this member via the custom marshaler, and each
        /// element is returned as object.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Declares only enumeration, like IEntityPictureStates, but under its own Guid, so
    /// QueryInterface for one never returns the other.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("0F0CFC0C-02ED-4224-B73A-DCED15614234")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface IGlobalPictureStates : System.Collections.IEnumerable {
        /// <summary>
        /// This is the only slot here. Enumeration follows the same DISPID_NEWENUM conversion as
        /// the other collections.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// A collection of global pictures, laid out slot for slot like IEntityPictures.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("90080AA7-17D0-11D0-BE81-0020AF0F614B")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface IGlobalPictures : System.Collections.IEnumerable {
        /// <summary>
        /// Omitting start passes 1. The search text is marshaled as a BSTR only for the duration of
        /// the call.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743812)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int Find([System.Runtime.InteropServices.In()] smFindType findType, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(1)] int start);
        
        /// <summary>
        /// Creates an object at the given x and y, which pass as unchanged ints, and wraps the
        /// result as GlobalPicture. A null native result comes back as null.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743813)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Arena.GlobalPicture Create([System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);
        
        /// <summary>
        /// Provides the foreach support for IGlobalPictures through the custom enumerator
        /// marshaler.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// The last collection in the file; it repeats the Find, Create and enumerator slot order, so
    /// all three members keep their relative positions.
    /// </summary>
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.Guid("930891D1-16E4-11D0-BE7F-0020AF0F614B")]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface IIntersections : System.Collections.IEnumerable {
        /// <summary>
        /// Same Find contract as the other collections: start defaults to 1, and the int result is
        /// returned unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743812)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int Find([System.Runtime.InteropServices.In()] smFindType findType, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.DefaultParameterValue(1)] int start);
        
        /// <summary>
        /// x and y pass through as ints. Create(5, 7) sends 5 and 7 and returns the native object
        /// wrapped as intersection.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610743813)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        Arena.intersection Create([System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);
        
        /// <summary>
        /// foreach over IIntersections relies on this member and receives each element as object,
        /// with the same marshaler conversion as the other collections.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        System.Collections.IEnumerator GetEnumerator();
    }
}
