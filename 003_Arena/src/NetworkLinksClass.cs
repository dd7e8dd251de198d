/*
 * Wraps a COM collection of network links. Find searches it, Create joins two intersection objects
 * with a new link, and GetEnumerator supports foreach.
 */
using System;
using System.Collections;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Arena
{
	[ComImport]
	[Guid("DD6B8A16-16FC-11D0-BE7F-0020AF0F614B")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class NetworkLinksClass : NetworkLinks, INetworkLinks, IEnumerable
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

		/// <summary>
		/// Both intersections are passed as IDispatch pointers, so each argument must be a COM
		/// object that exposes IDispatch. Rotate and Flip are booleans, and xVals and yVals are
		/// optional VARIANTs that may be omitted.
		/// </summary>
		[DispId(1610743813)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern NetworkLink Create([In][MarshalAs(UnmanagedType.IDispatch)] object srcIntersection, [In][MarshalAs(UnmanagedType.IDispatch)] object destIntersection, [In] bool Rotate, [In] bool Flip, [In][Optional][MarshalAs(UnmanagedType.Struct)] object xVals, [In][Optional][MarshalAs(UnmanagedType.Struct)] object yVals);

		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
}
