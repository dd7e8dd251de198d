/*
 * Declares COM interop types for a scriptable application and wires its COM events to .NET
 * delegates. Each ComImport class has extern methods with no managed body, so the runtime forwards
 * every call to the COM object. Each *_EventProvider looks up a connection point on first
 * subscription and advises one *_SinkHelper per handler, keeping the helpers and their cookies in
 * an ArrayList. The server then calls the helper's interface method, which invokes the stored
 * delegate. Add and remove accessors lock on the provider instance, and removing the last helper
 * drops the connection point so the next add looks it up again.
 */
using System;
using System.Collections;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Threading;

namespace Arena
{
	/// <summary>
	/// Parameterless handler stored by EEventBIC_SinkHelper and invoked when the server calls Fire;
	/// ComVisible(false) keeps the delegate type out of what COM sees.
	/// </summary>
	[ComVisible(false)]
	public delegate void EEventBIC_FireEventHandler();

	/// <summary>
	/// Dispatch-only event interface: the server calls into a sink through IDispatch, so only the
	/// Guid and the DispId on Fire matter for matching, not the C# method name.
	/// </summary>
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
	[Guid("26203027-1D20-11D0-B2B5-0020AF6D0CAD")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface EEventBIC
	{
		/// <summary>
		/// DispId 1 is the number the server invokes; EEventBIC_SinkHelper.Fire answers it.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		void Fire();
	}

	/// <summary>
	/// Creating this class with new asks COM for the object by this Guid. ComSourceInterfaces names
	/// IArenaEvents as its outgoing event interface. IArenaEvents_EventProvider below implements
	/// IArenaEvents_Event and advises sinks on such an object's connection point.
	/// </summary>
	[Guid("F9FC9A7E-7887-4C25-A02C-7808998476D7")]
	[ComSourceInterfaces(typeof(IArenaEvents))]
	[TypeLibType(TypeLibTypeFlags.FAppObject | TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FPreDeclId)]
	[DefaultMember("Name")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class ApplicationClass : IArenaApp, Application, IArenaEvents_Event
	{
		/// <summary>
		/// Calls are dispatched by these DispIds, so renaming the C# method is harmless but
		/// changing a DispId breaks the binding.
		/// </summary>
		[DispId(1610743817)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Quit();
		[DispId(1610743818)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Activate();
		/// <summary>
		/// The style value is passed to the server as the smWindowStyleType enum's integer value.
		/// </summary>
		[DispId(1610743819)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Show([In] smWindowStyleType style);
		[DispId(1610743823)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void refresh();
		/// <summary>
		/// FHidden only hides the member in type-library browsers; it stays callable from here.
		/// </summary>
		[DispId(1610743824)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void EventFilter([In] smEventFilterOption nOption, [In] int nValue);
		[DispId(1610743825)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern bool HasFeature([In] int feature);
		/// <summary>
		/// The name is marshaled as a BSTR, so the server receives its own copy of the string.
		/// </summary>
		[DispId(1610743827)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void InvokeAddIn([In][MarshalAs(UnmanagedType.BStr)] string AddInName);
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(1610743828)]
		public virtual extern void SetStatusBarText([In][MarshalAs(UnmanagedType.BStr)] string text);
	}

	/// <summary>
	/// Coclass for one connection; each accessor asks the server for a related object, marshaled
	/// back as a COM interface pointer.
	/// </summary>
	[ComImport]
	[Guid("F8959804-1D22-11D0-BE84-0020AF0F614B")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[DefaultMember("shape")]
	[ClassInterface(ClassInterfaceType.None)]
	public class ConnectionClass : IConnection, Connection
	{
		/// <summary>
		/// Source and Destination return the modules at the two ends as Module interfaces.
		/// </summary>
		[DispId(1610743811)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Module Source();
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Module Destination();
		/// <summary>
		/// From and To return the end shapes, while the two ConnectionPoint methods return the
		/// shapes at the attachment points.
		/// </summary>
		[DispId(1610743815)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern shape From();
		[DispId(1610743816)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern shape To();
		[DispId(1610743817)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern shape SourceConnectionPoint();
		[DispId(1610743818)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern shape DestinationConnectionPoint();
	}

	/// <summary>
	/// Collection coclass; implementing IEnumerable lets foreach walk it through GetEnumerator
	/// below.
	/// </summary>
	[ComImport]
	[Guid("F8959802-1D22-11D0-BE84-0020AF0F614B")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	public class ConnectionsClass : IConnections, Connections, IEnumerable
	{
		/// <summary>
		/// When start is omitted the caller passes 1, so a search with no start position begins
		/// from position 1; the result is the server's int answer.
		/// </summary>
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In][Optional][DefaultParameterValue(1)] int start);

		/// <summary>
		/// Modules go over as IDispatch pointers and each optional argument as a VARIANT
		/// (UnmanagedType.Struct). This lets point lists or operand values of any type reach the
		/// server.
		/// </summary>
		[DispId(1610743813)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Connection Create([In][MarshalAs(UnmanagedType.IDispatch)] object srcModule, [In][MarshalAs(UnmanagedType.IDispatch)] object destModule, [Optional][In][MarshalAs(UnmanagedType.Struct)] object srcOperand, [Optional][In][MarshalAs(UnmanagedType.Struct)] object destOperand, [Optional][In][MarshalAs(UnmanagedType.Struct)] object srcRepeatIndex, [Optional][In][MarshalAs(UnmanagedType.Struct)] object destRepeatIndex, [Optional][In][MarshalAs(UnmanagedType.Struct)] object xPoints, [Optional][In][MarshalAs(UnmanagedType.Struct)] object yPoints);

		/// <summary>
		/// DispId -4 is the standard _NewEnum member. The custom marshaler wraps the IEnumVARIANT
		/// the server returns in a .NET IEnumerator, and FRestricted hides the member from
		/// scripting clients.
		/// </summary>
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}

	/// <summary>
	/// Field order and Pack = 8 fix the native layout, so reordering or retyping a field changes
	/// what native code reads.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, Pack = 8)]
	public struct ControlsValue
	{
		public int index;
		/// <summary>
		/// Marshaled as a BSTR pointer inside the struct rather than inline characters.
		/// </summary>
		[MarshalAs(UnmanagedType.BStr)]
		public string Name;
		public double value;
		public int options;
		public int Type;
	}

	/// <summary>
	/// Collection coclass for distances, with the same Find and enumeration shape as
	/// ConnectionsClass.
	/// </summary>
	[ComImport]
	[Guid("DD6B8A12-16FC-11D0-BE7F-0020AF0F614B")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	public class DistancesClass : IDistances, Distances, IEnumerable
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In][Optional][DefaultParameterValue(1)] int start);

		/// <summary>
		/// Stations go over as IDispatch and the Rotate and Flip flags as booleans; the optional
		/// coordinate lists are VARIANTs.
		/// </summary>
		[DispId(1610743813)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Distance Create([In][MarshalAs(UnmanagedType.IDispatch)] object srcStation, [In][MarshalAs(UnmanagedType.IDispatch)] object destStation, [In] bool Rotate, [In] bool Flip, [Optional][In][MarshalAs(UnmanagedType.Struct)] object xVals, [Optional][In][MarshalAs(UnmanagedType.Struct)] object yVals);

		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}

	internal sealed partial class EEventBIC_EventProvider : EEventBIC_Event, IDisposable
	{
		/// <summary>
		/// Set once by the constructor and used by Init to look up the connection point.
		/// </summary>
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// One sink helper per subscribed handler, in subscription order; it is null before the
		/// first add and after the last remove.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Null means not yet looked up, or reset after the last handler was removed; add checks it
		/// to decide whether Init must run.
		/// </summary>
		private UCOMIConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// Looks up the connection point for the event interface and starts an empty helper list.
		/// If FindConnectionPoint throws, both fields stay as they were.
		/// </summary>
		private void Init()
		{
			UCOMIConnectionPoint ppCP = null;
			// The 16 bytes form the interface ID passed to FindConnectionPoint; a wrong byte
			// yields a lookup failure instead of a sink.
			Guid riid = new Guid(new byte[16]
			{
				39,
				48,
				32,
				38,
				32,
				29,
				208,
				17,
				178,
				181,
				0,
				32,
				175,
				109,
				12,
				173
			});
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
			m_ConnectionPoint = ppCP;
			m_aEventSinkHelpers = new ArrayList();
		}

		public event EEventBIC_FireEventHandler Fire
		{
			add
			{
				// Locking on this serializes add and remove, so the lazy Init and the list edits
				// are not interleaved by two threads.
				Monitor.Enter(this);
				try
				{
					// The first add after construction or after the last remove performs the
					// lookup.
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					EEventBIC_SinkHelper eEventBIC_SinkHelper = new EEventBIC_SinkHelper();
					int pdwCookie = 0;
					// A new helper is advised for every add, even if the same delegate was added
					// before, so adding one handler twice makes it run twice per event. If Advise
					// throws, the helper is never added to the list.
					m_ConnectionPoint.Advise(eEventBIC_SinkHelper, out pdwCookie);
					eEventBIC_SinkHelper.m_dwCookie = pdwCookie;
					// The cookie is kept so remove can pass it to Unadvise; the delegate is what
					// remove matches on.
					eEventBIC_SinkHelper.m_FireDelegate = value;
					m_aEventSinkHelpers.Add(eEventBIC_SinkHelper);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
			remove
			{
				Monitor.Enter(this);
				try
				{
					// With no list (nothing added, or all removed) count is 0 and remove does
					// nothing.
					int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					int index = 0;
					if (0 < count)
					{
						do
						{
							EEventBIC_SinkHelper eEventBIC_SinkHelper = (EEventBIC_SinkHelper)m_aEventSinkHelpers[index];
							// Delegate Equals compares target and method, so a newly built
							// delegate for the same method on the same object matches. Only the
							// first match is removed.
							if (eEventBIC_SinkHelper.m_FireDelegate != null && eEventBIC_SinkHelper.m_FireDelegate.Equals(value))
							{
								// Example: with three helpers and a match at index 1, count is 3,
								// so only that helper is removed and unadvised. With a single
								// helper, count is 1, so the connection point and list are also
								// set to null and the next add runs Init again.
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(eEventBIC_SinkHelper.m_dwCookie);
								if (count <= 1)
								{
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
						}
						while (index < count);
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// The cast throws InvalidCastException if the object passed does not implement
		/// UCOMIConnectionPointContainer.
		/// </summary>
		public EEventBIC_EventProvider(object connectionPointContainer)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)connectionPointContainer;
		}

		/// <summary>
		/// Only suppresses finalization; advised helpers stay connected until their handlers are
		/// removed through the remove accessor.
		/// </summary>
		public void Dispose()
		{
			// Finalize(); (CS0245) no destructor here: it only reached object.Finalize, a no-op
			GC.SuppressFinalize(this);
		}
	}
	/// <summary>
	/// Sink object handed to Advise; the server calls its Fire, which forwards to the delegate set
	/// by the provider.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class EEventBIC_SinkHelper : EEventBIC
	{
		/// <summary>
		/// Set by the provider after Advise returns; until then a Fire call does nothing because
		/// the field is still null.
		/// </summary>
		public EEventBIC_FireEventHandler m_FireDelegate = null;
		/// <summary>
		/// Cookie returned by Advise and passed back to Unadvise when the handler is removed.
		/// </summary>
		public int m_dwCookie;

		/// <summary>
		/// Runs the handler synchronously on whatever thread the server uses to deliver the call.
		/// </summary>
		public void Fire()
		{
			if (m_FireDelegate != null)
			{
				m_FireDelegate();
				return;
			}
		}

		internal EEventBIC_SinkHelper()
		{
			m_dwCookie = 0;
			m_FireDelegate = null;
		}
	}

	internal sealed partial class IArenaEvents_EventProvider : IArenaEvents_Event, IDisposable
	{
		/// <summary>
		/// Same lazy connection-point pattern as EEventBIC_EventProvider, for the
		/// StatusNotification event.
		/// </summary>
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			UCOMIConnectionPoint ppCP = null;
			Guid riid = new Guid(new byte[16]
			{
				97,
				20,
				147,
				26,
				237,
				203,
				210,
				17,
				132,
				253,
				0,
				16,
				75,
				222,
				2,
				244
			});
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
			m_ConnectionPoint = ppCP;
			m_aEventSinkHelpers = new ArrayList();
		}

		/// <summary>
		/// Each add advises a new IArenaEvents_SinkHelper; each remove unadvises the first helper
		/// holding an equal delegate.
		/// </summary>
		public event IArenaEvents_StatusNotificationEventHandler StatusNotification
		{
			add
			{
				Monitor.Enter(this);
				try
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					IArenaEvents_SinkHelper iArenaEvents_SinkHelper = new IArenaEvents_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(iArenaEvents_SinkHelper, out pdwCookie);
					iArenaEvents_SinkHelper.m_dwCookie = pdwCookie;
					iArenaEvents_SinkHelper.m_StatusNotificationDelegate = value;
					m_aEventSinkHelpers.Add(iArenaEvents_SinkHelper);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
			remove
			{
				Monitor.Enter(this);
				try
				{
					int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					int index = 0;
					if (0 < count)
					{
						do
						{
							IArenaEvents_SinkHelper iArenaEvents_SinkHelper = (IArenaEvents_SinkHelper)m_aEventSinkHelpers[index];
							if (iArenaEvents_SinkHelper.m_StatusNotificationDelegate != null && iArenaEvents_SinkHelper.m_StatusNotificationDelegate.Equals(value))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(iArenaEvents_SinkHelper.m_dwCookie);
								if (count <= 1)
								{
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
						}
						while (index < count);
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
		}

		public IArenaEvents_EventProvider(object connectionPointContainer)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)connectionPointContainer;
		}

		public void Dispose()
		{
			// Finalize(); (CS0245) no destructor here: it only reached object.Finalize, a no-op
			GC.SuppressFinalize(this);
		}
	}
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class IArenaEvents_SinkHelper : IArenaEvents
	{
		public IArenaEvents_StatusNotificationEventHandler m_StatusNotificationDelegate = null;
		public int m_dwCookie;

		/// <summary>
		/// The three arguments from the server are passed to the handler unchanged.
		/// </summary>
		public void StatusNotification(int eventType, int param, string text)
		{
			if (m_StatusNotificationDelegate != null)
			{
				m_StatusNotificationDelegate(eventType, param, text);
				return;
			}
		}

		internal IArenaEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_StatusNotificationDelegate = null;
		}
	}

	internal sealed partial class EModuleBIC_EventProvider : EModuleBIC_Event, IDisposable
	{
		/// <summary>
		/// Same pattern again, serving the parameterless Changed event.
		/// </summary>
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			UCOMIConnectionPoint ppCP = null;
			Guid riid = new Guid(new byte[16]
			{
				2,
				48,
				32,
				38,
				32,
				29,
				208,
				17,
				178,
				181,
				0,
				32,
				175,
				109,
				12,
				173
			});
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
			m_ConnectionPoint = ppCP;
			m_aEventSinkHelpers = new ArrayList();
		}

		public event EModuleBIC_ChangedEventHandler Changed
		{
			add
			{
				Monitor.Enter(this);
				try
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					EModuleBIC_SinkHelper eModuleBIC_SinkHelper = new EModuleBIC_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(eModuleBIC_SinkHelper, out pdwCookie);
					eModuleBIC_SinkHelper.m_dwCookie = pdwCookie;
					eModuleBIC_SinkHelper.m_ChangedDelegate = value;
					m_aEventSinkHelpers.Add(eModuleBIC_SinkHelper);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
			remove
			{
				Monitor.Enter(this);
				try
				{
					int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					int index = 0;
					if (0 < count)
					{
						do
						{
							EModuleBIC_SinkHelper eModuleBIC_SinkHelper = (EModuleBIC_SinkHelper)m_aEventSinkHelpers[index];
							if (eModuleBIC_SinkHelper.m_ChangedDelegate != null && eModuleBIC_SinkHelper.m_ChangedDelegate.Equals(value))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(eModuleBIC_SinkHelper.m_dwCookie);
								if (count <= 1)
								{
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
						}
						while (index < count);
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
		}

		public EModuleBIC_EventProvider(object connectionPointContainer)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)connectionPointContainer;
		}

		public void Dispose()
		{
			// Finalize(); (CS0245) no destructor here: it only reached object.Finalize, a no-op
			GC.SuppressFinalize(this);
		}
	}
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class EModuleBIC_SinkHelper : EModuleBIC
	{
		public EModuleBIC_ChangedEventHandler m_ChangedDelegate = null;
		public int m_dwCookie;

		public void Changed()
		{
			if (m_ChangedDelegate != null)
			{
				m_ChangedDelegate();
				return;
			}
		}

		internal EModuleBIC_SinkHelper()
		{
			m_dwCookie = 0;
			m_ChangedDelegate = null;
		}
	}

	internal sealed partial class EShapeBIC_EventProvider : EShapeBIC_Event, IDisposable
	{
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			UCOMIConnectionPoint ppCP = null;
			Guid riid = new Guid(new byte[16]
			{
				55,
				48,
				32,
				38,
				32,
				29,
				208,
				17,
				178,
				181,
				0,
				32,
				175,
				109,
				12,
				173
			});
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
			m_ConnectionPoint = ppCP;
			m_aEventSinkHelpers = new ArrayList();
		}

		/// <summary>
		/// Resize and Move share one connection point and one helper list, so each helper is
		/// advised for both events but carries only the delegate of the event it was added for.
		/// </summary>
		public event EShapeBIC_ResizeEventHandler Resize
		{
			add
			{
				Monitor.Enter(this);
				try
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					EShapeBIC_SinkHelper eShapeBIC_SinkHelper = new EShapeBIC_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(eShapeBIC_SinkHelper, out pdwCookie);
					eShapeBIC_SinkHelper.m_dwCookie = pdwCookie;
					eShapeBIC_SinkHelper.m_ResizeDelegate = value;
					m_aEventSinkHelpers.Add(eShapeBIC_SinkHelper);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
			remove
			{
				Monitor.Enter(this);
				try
				{
					int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					int index = 0;
					if (0 < count)
					{
						do
						{
							EShapeBIC_SinkHelper eShapeBIC_SinkHelper = (EShapeBIC_SinkHelper)m_aEventSinkHelpers[index];
							if (eShapeBIC_SinkHelper.m_ResizeDelegate != null && eShapeBIC_SinkHelper.m_ResizeDelegate.Equals(value))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(eShapeBIC_SinkHelper.m_dwCookie);
								if (count <= 1)
								{
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
						}
						while (index < count);
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
		}

		public event EShapeBIC_MoveEventHandler Move
		{
			add
			{
				Monitor.Enter(this);
				try
				{
					if (m_ConnectionPoint == null)
					{
						Init();
					}
					EShapeBIC_SinkHelper eShapeBIC_SinkHelper = new EShapeBIC_SinkHelper();
					int pdwCookie = 0;
					m_ConnectionPoint.Advise(eShapeBIC_SinkHelper, out pdwCookie);
					eShapeBIC_SinkHelper.m_dwCookie = pdwCookie;
					eShapeBIC_SinkHelper.m_MoveDelegate = value;
					m_aEventSinkHelpers.Add(eShapeBIC_SinkHelper);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
			remove
			{
				Monitor.Enter(this);
				try
				{
					// count covers Resize and Move helpers together, so the reset below happens
					// only when the matched helper is the last helper of either kind.
					int count = m_aEventSinkHelpers == null ? 0 : m_aEventSinkHelpers.Count;
					int index = 0;
					if (0 < count)
					{
						do
						{
							EShapeBIC_SinkHelper eShapeBIC_SinkHelper = (EShapeBIC_SinkHelper)m_aEventSinkHelpers[index];
							// A Resize helper has a null m_MoveDelegate, so this check skips it
							// and only Move helpers can match.
							if (eShapeBIC_SinkHelper.m_MoveDelegate != null && eShapeBIC_SinkHelper.m_MoveDelegate.Equals(value))
							{
								m_aEventSinkHelpers.RemoveAt(index);
								m_ConnectionPoint.Unadvise(eShapeBIC_SinkHelper.m_dwCookie);
								if (count <= 1)
								{
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							index++;
						}
						while (index < count);
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
		}

		public EShapeBIC_EventProvider(object connectionPointContainer)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)connectionPointContainer;
		}

		public void Dispose()
		{
			// Finalize(); (CS0245) no destructor here: it only reached object.Finalize, a no-op
			GC.SuppressFinalize(this);
		}
	}
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class EShapeBIC_SinkHelper : EShapeBIC
	{
		/// <summary>
		/// Only one of the two delegates is set per helper. The server's call for the other event
		/// reaches the helper too, but its null check makes it do nothing.
		/// </summary>
		public EShapeBIC_ResizeEventHandler m_ResizeDelegate = null;
		public EShapeBIC_MoveEventHandler m_MoveDelegate = null;
		public int m_dwCookie;

		public void Resize()
		{
			if (m_ResizeDelegate != null)
			{
				m_ResizeDelegate();
				return;
			}
		}

		public void Move()
		{
			if (m_MoveDelegate != null)
			{
				m_MoveDelegate();
				return;
			}
		}

		internal EShapeBIC_SinkHelper()
		{
			m_dwCookie = 0;
			m_ResizeDelegate = null;
			m_MoveDelegate = null;
		}
	}

	internal sealed partial class EShapeCEX_EventProvider : EShapeCEX_Event, IDisposable
	{
		/// <summary>
		/// Holds the same three fields as the other providers; Init looks up its connection point
		/// from the byte table below.
		/// </summary>
		private UCOMIConnectionPointContainer m_ConnectionPointContainer;
		private ArrayList m_aEventSinkHelpers;
		private UCOMIConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			UCOMIConnectionPoint ppCP = null;
			Guid riid = new Guid(new byte[16]
			{
				58,
				48,
				32,
				38,
				32,
				29,
				208,
				17,
				178,
				181,
				0,
				32,
				175,
				109,
				12,
				173
			});
			m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
			m_ConnectionPoint = ppCP;
			m_aEventSinkHelpers = new ArrayList();
		}

		public EShapeCEX_EventProvider(object connectionPointContainer)
		{
			m_ConnectionPointContainer = (UCOMIConnectionPointContainer)connectionPointContainer;
		}

		public void Dispose()
		{
			// Finalize(); (CS0245) no destructor here: it only reached object.Finalize, a no-op
			GC.SuppressFinalize(this);
		}
	}
	/// <summary>
	/// Sink class that holds only a cookie; its constructor starts the cookie at 0.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	internal sealed class EShapeCEX_SinkHelper : EShapeCEX
	{
		public int m_dwCookie;

		internal EShapeCEX_SinkHelper()
		{
			m_dwCookie = 0;
		}
	}
}
