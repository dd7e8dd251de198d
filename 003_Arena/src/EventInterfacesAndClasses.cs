/*
 * Declares managed views of COM types so .NET code can call into, and be called by, a COM server.
 * The types are one large dispatch interface, two small hidden dispatch interfaces, and several
 * creatable classes whose extern members forward to the COM object. Each interface method has a
 * delegate named after the interface and method plus EventHandler, with the same parameters except
 * that several in-out ref parameters become out. Every interface call goes through IDispatch by
 * DispId, so the numbers, not the order of declarations, tie a call to its member. The collection
 * classes turn their COM enumerators into IEnumerator, so foreach can walk them.
 */
using System.Runtime.InteropServices;

namespace Arena   {
	
	/// <summary>
	/// ComImport with this Guid tells the runtime that COM defines the interface under that
	/// identifier, so the runtime supplies no bodies. InterfaceIsIDispatch makes each call a
	/// late-bound IDispatch invoke keyed by the member's DispId rather than by its vtable slot, and
	/// FDispatchable marks the interface as IDispatch-based.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("2620300E-1D20-11D0-B2B5-0020AF6D0CAD")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	public interface EModelPI
	{
		/// <summary>
		/// DispIds fall in groups: 2 and 3 for the document, 10 to 15 for run begin and end, 20 to
		/// 25 for run control, 30 to 41 for keys, files, statistics and user hooks, 44 for
		/// SimanError and 50 to 55 for the real-time calls. Changing a number breaks binding with
		/// the COM side, while moving a declaration does not. PreserveSig, repeated on every
		/// member, keeps the signature as written instead of turning a failing HRESULT into a
		/// thrown exception.
		/// </summary>
		[System.Runtime.InteropServices.DispId(2)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void DocumentOpen();
		[System.Runtime.InteropServices.DispId(3)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void DocumentSave();
		/// <summary>
		/// RunBegin (10) comes before RunBeginSimulation (11) and RunBeginReplication (12), and the
		/// end calls take 13 to 15 in mirror order. The numbers fix identity only; nothing here
		/// sets the order in which the calls arrive.
		/// </summary>
		[System.Runtime.InteropServices.DispId(10)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunBegin();
		[System.Runtime.InteropServices.DispId(11)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunBeginSimulation();
		[System.Runtime.InteropServices.DispId(12)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunBeginReplication();
		[System.Runtime.InteropServices.DispId(13)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunEndReplication();
		[System.Runtime.InteropServices.DispId(14)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunEndSimulation();
		[System.Runtime.InteropServices.DispId(15)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunEnd();
		/// <summary>
		/// The run control members from 20 to 25 take no arguments, so each of their delegates is a
		/// plain parameterless handler.
		/// </summary>
		[System.Runtime.InteropServices.DispId(20)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunStep();
		[System.Runtime.InteropServices.DispId(21)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunPause();
		[System.Runtime.InteropServices.DispId(22)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunResume();
		[System.Runtime.InteropServices.DispId(23)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunFastForward();
		[System.Runtime.InteropServices.DispId(24)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunRestart();
		[System.Runtime.InteropServices.DispId(25)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RunBreak();
		/// <summary>
		/// keyCode is marked In only, so any value written to it inside a handler does not flow
		/// back to the caller.
		/// </summary>
		[System.Runtime.InteropServices.DispId(30)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void OnKeystroke(
			[System.Runtime.InteropServices.In]int keyCode);
		/// <summary>
		/// readBuffer is passed by reference in both directions, so an implementation can replace
		/// the array and the caller sees the new one. The matching delegate declares it out, so a
		/// handler there must assign an array and cannot read the incoming one. numberOfItems
		/// travels as a separate int from the array.
		/// </summary>
		[System.Runtime.InteropServices.DispId(35)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void OnFileRead(
			[System.Runtime.InteropServices.In]int filesElementNumber, 
			[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string fileName, 
			[System.Runtime.InteropServices.In]int numberOfItems, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref System.Array readBuffer);
		/// <summary>
		/// writeBuffer is a ref parameter marked In only, so the array is marshaled to the callee
		/// as input. The delegate keeps it as ref rather than switching it to out.
		/// </summary>
		[System.Runtime.InteropServices.DispId(36)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void OnFileWrite(
			[System.Runtime.InteropServices.In]int filesElementNumber, 
			[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string fileName, 
			[System.Runtime.InteropServices.In]int numberOfItems, 
			[System.Runtime.InteropServices.In]ref System.Array writeBuffer);
		/// <summary>
		/// Unlike its neighbours, this member puts no direction attribute on its parameters.
		/// By-value arguments default to in, so an int and a BStr string behave the same as the
		/// In-marked ones elsewhere.
		/// </summary>
		[System.Runtime.InteropServices.DispId(37)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void OnFileClose(
			int filesElementNumber, 
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string fileName);
		[System.Runtime.InteropServices.DispId(38)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void OnClearStatistics();
		/// <summary>
		/// UserContinuousEquations takes no arguments and returns nothing, so any work it triggers
		/// leaves through side effects, not through parameters.
		/// </summary>
		[System.Runtime.InteropServices.DispId(39)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void UserContinuousEquations();
		/// <summary>
		/// The method returns void, so the result travels back through pRetVal. In the delegate
		/// pRetVal is out, so a handler must assign a double on every path; setting it to 2.5 hands
		/// 2.5 back for that entityID and functionID pair.
		/// </summary>
		[System.Runtime.InteropServices.DispId(40)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void UserFunction(
			int entityID, 
			int functionID, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref double pRetVal);
		/// <summary>
		/// UserRule has the same shape as UserFunction, with ruleID in place of functionID and the
		/// result again returned through pRetVal, which is likewise out in its delegate.
		/// </summary>
		[System.Runtime.InteropServices.DispId(41)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void UserRule(
			int entityID, 
			int ruleID, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref double pRetVal);
		/// <summary>
		/// Both names are marshaled as BStr strings, and the outcome returns through retval, as
		/// with the other RealTime members from 50 to 53. Each of those delegates declares retval
		/// out, so a handler has to set it.
		/// </summary>
		[System.Runtime.InteropServices.DispId(50)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RealTimeInitialize(
			[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string processName, 
			[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string remoteProcessName, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref int retval);
		[System.Runtime.InteropServices.DispId(51)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RealTimeSend(
			[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string message, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref int retval);
		/// <summary>
		/// message is a ref string with no direction attribute, so by default it marshals both ways
		/// and the callee may hand back a new BStr. The delegate declares it out, so a handler must
		/// supply a string even when there is nothing to return.
		/// </summary>
		[System.Runtime.InteropServices.DispId(52)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RealTimeReceive(
			[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]ref string message, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref int retval);
		[System.Runtime.InteropServices.DispId(53)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RealTimeTerminate(
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref int retval);
		/// <summary>
		/// DispId 44 sits in the source between 53 and 54, which is harmless because binding is by
		/// number. msgType and msgNum stay ref in the delegate too, so a handler sees the incoming
		/// values and may overwrite either one.
		/// </summary>
		[System.Runtime.InteropServices.DispId(44)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void SimanError(
			[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string routineName, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref int msgType, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref int msgNum);
		/// <summary>
		/// RealTimeInitializeMaxTimeAdvance takes nothing. Its neighbour at 55 returns an int time
		/// through a ref parameter, which the delegate turns into out.
		/// </summary>
		[System.Runtime.InteropServices.DispId(54)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RealTimeInitializeMaxTimeAdvance();       
		[System.Runtime.InteropServices.DispId(55)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void RealTimeGetMaxTimeAdvance(
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref int time);
        
	}
	/// <summary>
	/// ComVisible(false) keeps each delegate out of any COM type export, so they serve managed
	/// handlers only. They are listed alphabetically by member name, not in DispId order.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_DocumentOpenEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_DocumentSaveEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_OnClearStatisticsEventHandler();
	/// <summary>
	/// OnFileClose keeps its parameters without direction attributes, matching the interface member
	/// exactly.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_OnFileCloseEventHandler(
		int filesElementNumber, 
		[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string fileName);
	/// <summary>
	/// Because readBuffer is out, a handler must assign an array on every path, even when
	/// numberOfItems is zero, and it never sees the array the caller held.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_OnFileReadEventHandler(
		[System.Runtime.InteropServices.In]int filesElementNumber, 
		[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string fileName, 
		[System.Runtime.InteropServices.In]int numberOfItems, 
		[System.Runtime.InteropServices.Out]out System.Array readBuffer);
	/// <summary>
	/// writeBuffer stays ref here, so a handler receives the caller's array reference and could
	/// reassign the variable.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_OnFileWriteEventHandler(
		[System.Runtime.InteropServices.In]int filesElementNumber, 
		[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string fileName, 
		[System.Runtime.InteropServices.In]int numberOfItems, 
		[System.Runtime.InteropServices.In]ref System.Array writeBuffer);
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_OnKeystrokeEventHandler(
		[System.Runtime.InteropServices.In]int keyCode);
	/// <summary>
	/// time is out, so a handler must always assign an int before returning.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RealTimeGetMaxTimeAdvanceEventHandler(
		[System.Runtime.InteropServices.Out]out int time);
	/// <summary>
	/// retval is out, so a handler has to write a result even if it does nothing with processName
	/// or remoteProcessName.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RealTimeInitializeEventHandler(
		[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string processName, 
		[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string remoteProcessName, 
		[System.Runtime.InteropServices.Out]out int retval);
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RealTimeInitializeMaxTimeAdvanceEventHandler();
	/// <summary>
	/// Both message and retval are out, so a handler must assign a string and an int on every
	/// return path.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RealTimeReceiveEventHandler(
		[System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]out string message, 
		[System.Runtime.InteropServices.Out]out int retval);
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RealTimeSendEventHandler(
		[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string message, 
		[System.Runtime.InteropServices.Out]out int retval);
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RealTimeTerminateEventHandler(
		[System.Runtime.InteropServices.Out]out int retval);
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunBeginEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunBeginReplicationEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunBeginSimulationEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunBreakEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunEndEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunEndReplicationEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunEndSimulationEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunFastForwardEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunPauseEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunRestartEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunResumeEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_RunStepEventHandler();
	/// <summary>
	/// SimanError is the only delegate here that keeps two ref int parameters, so a handler can
	/// read msgType and msgNum as passed and replace them.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_SimanErrorEventHandler(
		[System.Runtime.InteropServices.In][System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]string routineName, 
		[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref int msgType, 
		[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Out]ref int msgNum);
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_UserContinuousEquationsEventHandler();
	/// <summary>
	/// pRetVal is out, so the compiler rejects a handler that can return without assigning it.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_UserFunctionEventHandler(
		int entityID, 
		int functionID, 
		[System.Runtime.InteropServices.Out]out double pRetVal);
	/// <summary>
	/// As with UserFunction, the rule result must be assigned to pRetVal before the handler
	/// returns.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModelPI_UserRuleEventHandler(
		int entityID, 
		int ruleID, 
		[System.Runtime.InteropServices.Out]out double pRetVal);

	/// <summary>
	/// FHidden keeps this interface out of type-library browsers, and FDispatchable marks it as
	/// IDispatch-based. Its single member, Changed at DispId 70, takes no arguments and pairs with
	/// EModuleBIC_ChangedEventHandler.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("26203002-1D20-11D0-B2B5-0020AF6D0CAD")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	public interface EModuleBIC
	{
		[System.Runtime.InteropServices.DispId(70)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void Changed();
	}
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EModuleBIC_ChangedEventHandler();

	/// <summary>
	/// Move at 60 and Resize at 61 are this interface's only members; each takes no arguments and
	/// has a parameterless delegate following the same naming pattern as the others.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("26203037-1D20-11D0-B2B5-0020AF6D0CAD")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
	[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
	public interface EShapeBIC
	{
		[System.Runtime.InteropServices.DispId(60)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void Move();
		[System.Runtime.InteropServices.DispId(61)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.PreserveSig]
		void Resize();
	}
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EShapeBIC_MoveEventHandler();
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void EShapeBIC_ResizeEventHandler();

	/// <summary>
	/// A ComImport class with this Guid is created through COM when constructed with new, and
	/// FCanCreate marks it as creatable. ClassInterface None means no extra class interface is
	/// generated, so callers reach members through the interfaces it lists. DefaultMember makes
	/// Name the member used when a late-bound call gives no member name.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("312DF425-43BF-11D0-BEA4-0020AF0F614B")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Reflection.DefaultMember("Name")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class EmbeddedClass : IEmbedded, Embedded
	{
		/// <summary>
		/// virtual extern with InternalCall has no managed body, so the runtime forwards the call
		/// to the COM object. verb is optional with a default of 0, so Do() sends 0.
		/// </summary>
		[System.Runtime.InteropServices.DispId(0x60020004)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		public virtual extern void Do([System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(0)] int verb);
	}

	/// <summary>
	/// Implementing IEnumerable alongside the COM interfaces lets foreach iterate the collection
	/// through the GetEnumerator declared below.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("312DF422-43BF-11D0-BEA4-0020AF0F614B")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class EmbeddedsClass : IEmbeddeds, Embeddeds, System.Collections.IEnumerable
	{
		/// <summary>
		/// Omitting start passes 1, so Find(type, text) behaves like Find(type, text, 1). text goes
		/// over as a BStr, and the int result comes straight back from the COM object.
		/// </summary>
		[System.Runtime.InteropServices.DispId(0x60020004)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		public virtual extern int Find(
			[System.Runtime.InteropServices.In] smFindType findType, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string text, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(1)] int start);
		/// <summary>
		/// The COM interface pointer the call returns is marshaled as an interface and appears as
		/// Embedded. embeddedFile, Type, upperLeftX and upperLeftY are passed through unchanged as
		/// a BStr, an smActiveXType value and two ints.
		/// </summary>
		[System.Runtime.InteropServices.DispId(0x60020005)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
		public virtual extern Embedded Create(
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string embeddedFile, 
			[System.Runtime.InteropServices.In] smActiveXType Type, 
			[System.Runtime.InteropServices.In] int upperLeftX, 
			[System.Runtime.InteropServices.In] int upperLeftY);
		/// <summary>
		/// DispId -4 is the standard COM id for a new enumerator, and FRestricted hides the member
		/// from scripting callers. The custom marshaler wraps the COM IEnumVARIANT as a managed
		/// IEnumerator, so each foreach step pulls the next item from the COM side.
		/// </summary>
		[System.Runtime.InteropServices.DispId(-4)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
		[return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern System.Collections.IEnumerator GetEnumerator();
	}

	/// <summary>
	/// This class exposes only enumeration, so its items are reached by foreach through the
	/// interfaces it implements.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("0F0CFC0C-02ED-5224-B73A-DCED15614234")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class GlobalPictureStatesClass : IGlobalPictureStates, GlobalPictureStates, System.Collections.IEnumerable
	{
		/// <summary>
		/// Same enumerator pattern as EmbeddedsClass: the -4 DispId plus the custom marshaler yield
		/// a managed IEnumerator.
		/// </summary>
		[System.Runtime.InteropServices.DispId(-4)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
		[return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern System.Collections.IEnumerator GetEnumerator();
	}

	/// <summary>
	/// Laid out like GlobalPictureStatesClass, with its own Guid and interfaces and enumeration as
	/// the only member declared here.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("0F0CFC0C-02ED-5226-B73A-DCED15614234")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class EntityPictureStatesClass : IEntityPictureStates, EntityPictureStates, System.Collections.IEnumerable
	{
		/// <summary>
		/// Enumerated the same way, with the IEnumVARIANT wrapped by the custom marshaler.
		/// </summary>
		[System.Runtime.InteropServices.DispId(-4)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
		[return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern System.Collections.IEnumerator GetEnumerator();
	}

	/// <summary>
	/// Follows the EmbeddedsClass layout, with Find, Create and GetEnumerator, except that Create
	/// takes only a pair of coordinates.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("90080A96-17D0-11D0-BE81-0020AF0F614B")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class EntityPicturesClass : IEntityPictures, EntityPictures, System.Collections.IEnumerable
	{
		/// <summary>
		/// As in the other collections, leaving out start sends 1.
		/// </summary>
		[System.Runtime.InteropServices.DispId(0x60020004)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		public virtual extern int Find(
			[System.Runtime.InteropServices.In] smFindType findType, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string text, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(1)] int start);
		/// <summary>
		/// x and y go to the COM object as plain ints, and the returned pointer is wrapped as
		/// entityPicture.
		/// </summary>
		[System.Runtime.InteropServices.DispId(0x60020005)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
		public virtual extern entityPicture Create(
			[System.Runtime.InteropServices.In] int x, 
			[System.Runtime.InteropServices.In] int y);
		/// <summary>
		/// Gives foreach over entity pictures through the wrapped COM enumerator.
		/// </summary>
		[System.Runtime.InteropServices.DispId(-4)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
		[return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern System.Collections.IEnumerator GetEnumerator();
	}

	/// <summary>
	/// Same three members as EntityPicturesClass, but Create returns GlobalPicture.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("90080AA8-17D0-11D0-BE81-0020AF0F614B")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class GlobalPicturesClass : IGlobalPictures, GlobalPictures, System.Collections.IEnumerable
	{
		/// <summary>
		/// Omitting start passes 1, matching the other Find declarations.
		/// </summary>
		[System.Runtime.InteropServices.DispId(0x60020004)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		public virtual extern int Find(
			[System.Runtime.InteropServices.In] smFindType findType, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string text, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.Optional, System.Runtime.InteropServices.DefaultParameterValue(1)] int start);
		/// <summary>
		/// The new object comes back as a COM interface pointer marshaled to GlobalPicture.
		/// </summary>
		[System.Runtime.InteropServices.DispId(0x60020005)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
		public virtual extern GlobalPicture Create(
			[System.Runtime.InteropServices.In] int x, 
			[System.Runtime.InteropServices.In] int y);
		/// <summary>
		/// Enumeration works as in the other collections: DispId -4, restricted, and wrapped by the
		/// custom marshaler.
		/// </summary>
		[System.Runtime.InteropServices.DispId(-4)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
		[return: System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern System.Collections.IEnumerator GetEnumerator();
	}

	/// <summary>
	/// DefaultMember names shape as the member a late-bound call uses when it gives no name. As
	/// with the other classes, construction goes through COM because of ComImport and FCanCreate.
	/// </summary>
	[System.Runtime.InteropServices.ComImport]
	[System.Runtime.InteropServices.Guid("90080AAB-17D0-11D0-BE81-0020AF0F614B")]
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
	[System.Reflection.DefaultMember("shape")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class GlobalPictureClass : IGlobalPicture, GlobalPicture
	{
		/// <summary>
		/// All three arguments are In only, so nothing is written back to the caller. How State,
		/// pictureFile and pictureIndex are combined is left to the COM object.
		/// </summary>
		[System.Runtime.InteropServices.DispId(0x60020003)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		public virtual extern void SetPicture(
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string State, 
			[System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string pictureFile, 
			[System.Runtime.InteropServices.In] int pictureIndex);
		/// <summary>
		/// DeletePicture takes only a State string, the same kind of value passed first to
		/// SetPicture, and returns nothing.
		/// </summary>
		[System.Runtime.InteropServices.DispId(0x60020004)]
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
		public virtual extern void DeletePicture([System.Runtime.InteropServices.In, System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string State);
	}


}
