namespace Arena
{
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The Guid ties this enum to its type-library entry. Members pass to and from the COM server
    /// as plain integers, so every value here must stay exactly as listed.
    /// </summary>
    [Guid("217D1895-E530-4BB0-80C0-5BF439EB2F55")]
    public enum smLicenseType
    {
        smLicenseEvaluation = 1,
        smLicenseViewer = 2,
        smLicenseStandard = 3,
        smLicenseProfessional = 4,
        smLicenseEducation = 5,
        smLicenseTemplateRunner = 6,
        smLicenseSiman = 7,
        smLicenseRuntime = 8
    }
    /// <summary>
    /// The class only maps to the coclass whose Guid is given. ComImport with InternalCall means
    /// there are no managed bodies, and each call goes to the COM object through its interfaces.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("F44AA189-18AA-11D0-BE81-0020AF0F614B"), DefaultMember("shape")]
    public class statusPlotClass : IStatusPlot, statusPlot
    {
        /// <summary>
        /// The BStr marshalling of expr and the int and bool parameter order must match the COM
        /// signature. Reordering them would pass values into the wrong slots.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020003)]
        public virtual extern void AddExpression([In, MarshalAs(UnmanagedType.BStr)] string expr, [In] int minimum, [In] int maximum, [In] int numberHistoryPoints, [In] bool stepped, [In] int color);
    }
    [Guid("B780A120-6D80-4C56-9286-DCA34D5EC565")]
    public enum smLineStyleType
    {
        smLineStyleNull = 0,
        smLineStyleSolid = 1,
        smLineStyleDashDot = 2,
        smLineStyleDash = 3,
        smLineStyleDot = 4,
        smLineStyleDashDotDot = 5
    }
    [TypeLibType(TypeLibTypeFlags.FHidden), Guid("D1198C4B-3D77-4D32-BA05-35327303C7A2")]
    public enum smModelsOpenExType
    {
        smModelsOpenExNormal = 0,
        smModelsOpenExNoDocumentOpenEvent = 1,
        smModelsOpenExRebuildVBAEnvironment = 2
    }
    [Guid("90080AA1-17D0-11D0-BE81-0020AF0F614B"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), ComImport, DefaultMember("shape")]
    public class transporterPictureClass : ITransporterPicture, transporterPicture
    {
        /// <summary>
        /// The State and pictureFile strings travel as BSTRs. pictureIndex is a plain int passed
        /// alongside them.
        /// </summary>
        [DispId(0x60020003), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetPicture([In, MarshalAs(UnmanagedType.BStr)] string State, [In, MarshalAs(UnmanagedType.BStr)] string pictureFile, [In] int pictureIndex);
    }
    [Guid("695AAB70-1428-44B0-BCCA-6BFD9C1428A4")]
    public enum smRefreshType
    {
        smRefreshNone = 0,
        smRefreshQuarter = 1,
        smRefreshHalf = 2,
        smRefreshThreeQuarter = 3,
        smRefreshFull = 4
    }
    [Guid("98574C8B-1E9D-43B1-974B-DDD1E4759FF0")]
    public enum smShapeType
    {
        /// <summary>
        /// The values jump from 1 to 6 and later to 0x24. The COM server assigns these numbers, so
        /// don't fill the gaps or renumber.
        /// </summary>
        smShapeGroup = 0,
        smShapeGraphic = 1,
        smShapeEntryPoint = 6,
        smShapeExitPoint = 7,
        smShapeRepeatPoint = 8,
        smShapeConnection = 9,
        smShapeModule = 10,
        smShapeOperandText = 11,
        smShapeQueue = 12,
        smShapeStorageArea = 13,
        smShapeParkingArea = 14,
        smShapeSeizeArea = 15,
        smShapeRoute = 0x10,
        smShapeSegment = 0x11,
        smShapeDistance = 0x12,
        smShapeNetworkLink = 0x13,
        smShapeStatusPlot = 20,
        smShapeStatusHistogram = 0x15,
        smShapeStatusLevel = 0x16,
        smShapeStatusClock = 0x17,
        smShapeStatusDate = 0x18,
        smShapeStatusVariable = 0x19,
        smShapeStation = 0x1a,
        smShapeIntersection = 0x1b,
        smShapeEntityPicture = 0x1c,
        smShapeResourcePicture = 0x1d,
        smShapeTransporterPicture = 30,
        smShapeGlobalPicture = 0x1f,
        smShapeEmbedded = 0x20,
        smShapeSubmodel = 0x24
    }
    /// <summary>
    /// Sequential layout with Pack = 8 fixes the field offsets the native side reads. The double
    /// must start on an 8-byte boundary, so fields must not be reordered, added or retyped.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 8)]
    public struct tagControlsValue
    {
        public int index;
        /// <summary>
        /// Name is marshalled as a BSTR pointer, so it takes pointer size in the native layout
        /// rather than holding inline characters.
        /// </summary>
        [MarshalAs(UnmanagedType.BStr)]
        public string Name;
        public double value;
        public int options;
        public int Type;
    }
    [Guid("979128B3-801B-4F39-8DE1-3B8950632E33")]
    public enum smShapeGraphicType
    {
        smShapeLine = 0,
        smShapeBox = 1,
        smShapePolyline = 2,
        smShapePolygon = 3,
        smShapeBezier = 4,
        smShapeArc = 5,
        smShapeEllipse = 6,
        smShapeText = 7
    }
    [Guid("47214D0E-DC46-4589-9256-1FBFC6E9F65F")]
    public enum smSimanConstructType
    {
        smSimanConstructArrivals = 1,
        smSimanConstructContinuous = 2,
        smSimanConstructConveyors = 3,
        smSimanConstructCounters = 4,
        smSimanConstructCstats = 5,
        smSimanConstructDiscrete = 6,
        smSimanConstructDistances = 7,
        smSimanConstructDistributions = 8,
        smSimanConstructDstats = 9,
        smSimanConstructEvents = 10,
        smSimanConstructInitialize = 11,
        smSimanConstructOutputs = 12,
        smSimanConstructParameters = 13,
        /// <summary>
        /// There is no member with value 14, and the list jumps to 0x34, 0xc9 and so on. Values are
        /// fixed by the server, not sequential.
        /// </summary>
        smSimanConstructRankings = 15,
        smSimanConstructResources = 0x11,
        smSimanConstructRules = 0x12,
        smSimanConstructSeeds = 0x13,
        smSimanConstructSegments = 20,
        smSimanConstructTables = 0x15,
        smSimanConstructTallies = 0x16,
        smSimanConstructTrace = 0x17,
        smSimanConstructTransporters = 0x18,
        smSimanConstructQueues = 0x19,
        smSimanConstructStorages = 0x1a,
        smSimanConstructExpressions = 0x34,
        smSimanConstructReports = 0x35,
        smSimanConstructReportLines = 0x36,
        smSimanConstructActivityAreas = 0x39,
        smSimanConstructTanks = 0x43,
        smSimanConstructRegulators = 0x44,
        smSimanConstructSensors = 0x45,
        /// <summary>
        /// The 0xc9–0xd1 block is listed before entries with lower values. Declaration order has no
        /// effect; only the numbers matter.
        /// </summary>
        smSimanConstructTime = 0xc9,
        smSimanConstructProgramFile = 0xca,
        smSimanConstructAnalyst = 0xcb,
        smSimanConstructCompany = 0xcc,
        smSimanConstructBaseName = 0xcd,
        smSimanConstructProjectName = 0xce,
        smSimanConstructRunDate = 0xcf,
        smSimanConstructModDate = 0xd0,
        smSimanConstructString = 0xd1,
        smSimanConstructStations = 0x1b,
        smSimanConstructAttributes = 0x1c,
        smSimanConstructVariables = 0x1d,
        smSimanConstructSequences = 0x20,
        smSimanConstructSchedules = 0x21,
        smSimanConstructIntersections = 0x22,
        smSimanConstructLinks = 0x23,
        /// <summary>
        /// smSimanConstructLayouts and smSimanConstructEntities share 0x24. A switch cannot have
        /// case labels for both, and ToString on 0x24 may return either name.
        /// </summary>
        smSimanConstructLayouts = 0x24,
        smSimanConstructEntities = 0x24,
        smSimanConstructNetworks = 0x25,
        smSimanConstructRedirects = 0x26,
        smSimanConstructFiles = 0x27,
        smSimanConstructBlockages = 0x29,
        smSimanConstructFrequencies = 0x2a,
        smSimanConstructStateSets = 0x2b,
        smSimanConstructNicknames = 0x2c,
        smSimanConstructFailures = 0x2d,
        smSimanConstructStatics = 0x2e,
        smSimanConstructSets = 0x2f,
        smSimanConstructRecipes = 0x30,
        smSimanConstructLevels = 0x31,
        smSimanConstructRates = 50
    }
    [Guid("6794A4E0-61B4-4218-BB29-2E0811D0D42B")]
    public enum smTimeFormat
    {
        smTimeFormat12Hour = 0,
        smTimeFormat24Hour = 1
    }
    [Guid("AE2820B8-65A2-4F55-9B74-C710EFF46AC3")]
    public enum smWindowStyleType
    {
        /// <summary>
        /// The values have gaps at 4 and 6–8. They line up with the Win32 ShowWindow command codes
        /// for hide, normal, minimize, maximize, show and restore.
        /// </summary>
        smWindowStyleHide = 0,
        smWindowStyleNormal = 1,
        smWindowStyleMinimize = 2,
        smWindowStyleMaximize = 3,
        smWindowStyleShow = 5,
        smWindowStyleRestore = 9
    }
    [Guid("79253504-1E06-11D0-BE86-0020AF0F614B"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), ComImport]
    public class viewClass : IView, view
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020003)]
        public virtual extern void ZoomAll();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020004)]
        public virtual extern void ZoomHome();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020005)]
        public virtual extern void ZoomSelected();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020006)]
        public virtual extern void ZoomMax();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020007)]
        public virtual extern void ZoomIn();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020008)]
        public virtual extern void ZoomOut();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020009)]
        public virtual extern void ZoomView([In, MarshalAs(UnmanagedType.Interface)] namedView namedView);
        /// <summary>
        /// The upper-left corner comes before the lower-right corner, each as x then y. Swapping
        /// the pairs changes the region asked for.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6002000a)]
        public virtual extern void ZoomRegion([In] int upperLeftX, [In] int upperLeftY, [In] int lowerRightX, [In] int lowerRightY);
        /// <summary>
        /// The shape goes as IDispatch, so any object passed must expose IDispatch to the server.
        /// center selects whether the view centres on the shape.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6002000b)]
        public virtual extern void PanToObject([In, MarshalAs(UnmanagedType.IDispatch)] object shape, [In] bool center);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6002000c)]
        public virtual extern void Paste([In] int x, [In] int y);
        [DispId(0x6002000d), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Show([In] smWindowStyleType style);
        /// <summary>
        /// The getter and setter share DispId 0x60020028 because together they form one indexed
        /// RunLayer property, keyed by layerNum.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020028)]
        public virtual extern bool get_RunLayer([In] smLayerType layerNum);
        /// <summary>
        /// The value comes last, after the index, as COM property-put calls require.
        /// </summary>
        [DispId(0x60020028), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void set_RunLayer([In] smLayerType layerNum, [In] bool value);
        /// <summary>
        /// Print and PrintOut have separate DispIds and are distinct server methods, not overloads
        /// of one call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6002002d)]
        public virtual extern void Print();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6002002e)]
        public virtual extern void PrintOut();
    }
    [Guid("36C833C5-FC0E-46D5-BD05-6C3AE725AAF6")]
    public enum smTimeUnits
    {
        smDays = 0,
        smHours = 1,
        smMinutes = 2,
        smSeconds = 3
    }
    [Guid("92AAE168-1CE9-4F9C-B2A8-1AF0936B95E4")]
    public enum smSpaceType
    {
        smSpaceVertically = 0,
        smSpaceHorizontally = 1
    }
    [Guid("28B22689-546B-40C5-B3B7-5B885A6DC4FA")]
    public enum smWaitType
    {
        smWaitPoint = 0,
        smWaitLine = 1
    }
    [Guid("1B9C8C8A-5D02-41E3-BD49-82C3D19E39E9")]
    public enum smStateType
    {
        /// <summary>
        /// The run-state values must match what the server reports. smStateTypeX repeats them one
        /// for one.
        /// </summary>
        smStateModelEdit = 0,
        smStateReady = 1,
        smStateCleared = 2,
        smStateInitializing = 3,
        smStateInitialized = 4,
        smStateChecking = 5,
        smStateWarning = 6,
        smStateError = 7,
        smStateUserInterrupt = 8,
        smStateCommandMode = 9,
        smStateStepComplete = 10,
        smStateReplicationComplete = 11,
        smStateRunComplete = 12,
        smStateRunning = 13,
        smStateStepping = 14,
        smStateFastForward = 15,
        smStateBreakOnTime = 0x10,
        smStateBreakOnModule = 0x11,
        smStateBreakOnEntity = 0x12,
        smStateBreakOnWatch = 0x13,
        smStatePlaybackStepComplete = 20,
        smStatePlaybackRunComplete = 0x15
    }
    #if ARENA_DUPLICATE // duplicate: the fuller smVerticalAlignType (4 members) is in EnumsAndCoclasses.cs
    [Guid("348C0403-A7C4-4006-B6B8-AC7B072003C2")]
    public enum smVerticalAlignType
    {
        /// <summary>
        /// There is no member with value 1, so the server's value 1 has no name here. A cast of 1
        /// still yields a valid enum value that matches neither member.
        /// </summary>
        smVerticalAlignTop = 0,
        smVerticalAlignBottom = 2
    }
    #endif
    [Guid("1A458151-0419-43FD-94B2-BEC75D80F029")]
    public enum smTPETimeDisplayType
    {
        smTPENothing = 0,
        smTPESeconds = 1,
        smTPEMilliseconds = 2,
        smTPESecondsAndMilliseconds = 3
    }
    /// <summary>
    /// This copy has no Guid, so it is not tied to the type library. It keeps the same numbers as
    /// smStateType, so a cast between the two keeps the meaning. Any change to one must be made to
    /// the other.
    /// </summary>
    public enum smStateTypeX
    {
        smStateModelEdit = 0,
        smStateReady = 1,
        smStateCleared = 2,
        smStateInitializing = 3,
        smStateInitialized = 4,
        smStateChecking = 5,
        smStateWarning = 6,
        smStateError = 7,
        smStateUserInterrupt = 8,
        smStateCommandMode = 9,
        smStateStepComplete = 10,
        smStateReplicationComplete = 11,
        smStateRunComplete = 12,
        smStateRunning = 13,
        smStateStepping = 14,
        smStateFastForward = 15,
        smStateBreakOnTime = 0x10,
        smStateBreakOnModule = 0x11,
        smStateBreakOnEntity = 0x12,
        smStateBreakOnWatch = 0x13,
        smStatePlaybackStepComplete = 20,
        smStatePlaybackRunComplete = 0x15
    }
}
