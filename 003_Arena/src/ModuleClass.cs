/*
 * Wraps a COM module object with two forwarded calls and no managed state; constructing it creates
 * the COM object registered under the GUID below.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Arena {
	[ComImport]
	[Guid("37FD9D52-DF3E-11CF-96E5-0020AF6D0CAD")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class ModuleClass : IModule, Module
	{
		[DispId(1610743815)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void UpdateShapes();

		/// <summary>
		/// Flagged hidden, so browsers leave it out, but code can still call it.
		/// </summary>
		[DispId(1610743821)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void Clear();
	}
}
