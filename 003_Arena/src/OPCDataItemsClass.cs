/*
 * Wraps a COM collection of data items. Find returns an int, while FindDataItem takes the same
 * arguments and returns the matching item itself. Create adds an item under a given parent, and
 * GetEnumerator supports foreach.
 */
using System;
using System.Collections;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Arena
{
	[ComImport]
	[Guid("B7027139-98AB-4034-BC20-962C5FCECD33")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class OPCDataItemsClass : OPCDataItems, IOPCDataItems, IEnumerable
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

		/// <summary>
		/// Written with the full attribute name, but it has the same meaning as DispId elsewhere.
		/// Name and SimulationTag go as BSTRs, DataItemType as an enum that carries its
		/// type-library alias, and Parent as a COM interface pointer.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(1610743813)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern OPCDataItem Create([In][MarshalAs(UnmanagedType.BStr)] string Name, [In][MarshalAs(UnmanagedType.BStr)] string SimulationTag, [In] [ComAliasName("Arena.smDataItemType")] smDataItemType DataItemType, [In][MarshalAs(UnmanagedType.Interface)] OPCDataItem Parent);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[System.Runtime.InteropServices.DispIdAttribute(-4)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();

		/// <summary>
		/// Defaults match Find's, but the result is an interface pointer wrapped as an OPCDataItem
		/// rather than an int.
		/// </summary>
		[DispId(1610743814)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern OPCDataItem FindDataItem([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

		/// <summary>
		/// Hidden from browsers; late-bound callers reach it through dispatch ID 7, which must
		/// match the server.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(7)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void Stale();
	}
}
