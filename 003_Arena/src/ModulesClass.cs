/*
 * Wraps a COM collection of modules. Find locates a module by text and FindByData by a data value.
 * Create places a new module on a named panel at a point, and GetEnumerator supports foreach.
 * Every call forwards to the COM object, which holds all the state.
 */
using System;
using System.Collections;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Arena
{
	[ComImport]
	[Guid("D2235D8B-E4C7-11CF-96E7-0020AF6D0CAD")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class ModulesClass : Modules, IModules, IEnumerable
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

		/// <summary>
		/// operand is sent as a VARIANT, so it may be any type COM can carry in one; value goes
		/// across as a BSTR.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743813)]
		public virtual extern int FindByData([In][MarshalAs(UnmanagedType.Struct)] object operand, [In][MarshalAs(UnmanagedType.BStr)] string value, [In] int start = 1);

		/// <summary>
		/// x and y are passed by value as integers; the new module comes back as a COM interface
		/// wrapped for .NET.
		/// </summary>
		[DispId(1610743814)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Module Create([In][MarshalAs(UnmanagedType.BStr)] string panel, [In][MarshalAs(UnmanagedType.BStr)] string moduleDefinition, [In] int x, [In] int y);

		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
}
