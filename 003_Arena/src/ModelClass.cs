/*
 * Declares a managed wrapper for a COM coclass: constructing it asks COM to create the object
 * registered under the GUID below. Each extern method has no managed body, so the runtime forwards
 * every call to that COM object. The calls cover saving, closing and printing, running, stepping
 * and pausing a run, changing its speed, viewing output, checking, and moving modules in and out.
 * Nothing is stored on the managed side; all state lives in the COM object, so any required order
 * of calls is whatever that object enforces.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Arena
{
	[ComImport]
	[Guid("8D07D941-CC9C-11CF-ABE1-F1615BB39860")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[DefaultMember("Name")]
	public class ModelClass : Model, IModel
	{
		/// <summary>
		/// These dispatch IDs are what late-bound IDispatch callers use; they must match the
		/// server's type library, or a call reaches a different member or fails.
		/// </summary>
		[DispId(1610743810)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Save();

		[DispId(1610743811)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void SaveAs([In][MarshalAs(UnmanagedType.BStr)] string pathname);

		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Close();

		[DispId(1610743813)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Activate();

		[DispId(1610743814)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Print();

		[DispId(1610743815)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void PrintOut();

		/// <summary>
		/// When goType is omitted, the compiler writes smGoWait into the calling code, so a change
		/// to this default reaches callers only after they are recompiled.
		/// </summary>
		[DispId(1610743819)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Go([In] smGoType goType = smGoType.smGoWait);

		[DispId(1610743820)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void End();

		[DispId(1610743821)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void FastForward([In] smGoType goType = smGoType.smGoWait);

		[DispId(1610743822)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Step();

		[DispId(1610743823)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void StartOver();

		[DispId(1610743824)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Pause();

		[DispId(1610743825)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void DecreaseSpeed();

		[DispId(1610743826)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void IncreaseSpeed();

		[DispId(1610743827)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ViewResults();

		[DispId(1610743828)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ViewSIMAN();

		[DispId(1610743829)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void WriteSIMAN();

		[DispId(1610743830)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Check();

		[DispId(1610743831)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void BreakOnTime([In] double time);

		[DispId(1610743867)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ImportModules([In][MarshalAs(UnmanagedType.BStr)] string specifier, [In][MarshalAs(UnmanagedType.BStr)] string location, [In][MarshalAs(UnmanagedType.BStr)] string table, [In][MarshalAs(UnmanagedType.BStr)] string extension);

		[DispId(1610743868)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ExportModules([In][MarshalAs(UnmanagedType.BStr)] string specifier, [In][MarshalAs(UnmanagedType.BStr)] string location, [In][MarshalAs(UnmanagedType.BStr)] string table, [In][MarshalAs(UnmanagedType.BStr)] string extension, [In] smExportType exportType);

		[DispId(1610743871)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Show();

		[DispId(1610743874)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void ShowReport([In][MarshalAs(UnmanagedType.BStr)] string reportName);

		/// <summary>
		/// Both page bounds are optional VARIANTs, so callers may leave either out, and the
		/// marshaler sends an omitted bound to COM as a missing argument rather than as a number.
		/// </summary>
		[DispId(1610744109)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void PrintPages([In][Optional][MarshalAs(UnmanagedType.Struct)] object startingPage, [In][Optional][MarshalAs(UnmanagedType.Struct)] object endingPage);
	}
}
