/*
 * Wraps a COM collection of named views that can be searched, enumerated with foreach, and
 * extended with Create; all calls forward to the COM object.
 */
using System;
using System.Collections;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Arena
{
	[ComImport]
	[Guid("038FE2F2-21E7-11D0-BE8D-0020AF0F614B")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class NamedViewsClass : NamedViews, INamedViews, IEnumerable
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

		/// <summary>
		/// The four corner coordinates are optional VARIANTs: any that are left out reach COM as
		/// missing arguments, so Create can be called with only a name and a hotkey.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743813)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern namedView Create([In][MarshalAs(UnmanagedType.BStr)] string Name, [In][MarshalAs(UnmanagedType.BStr)] string hotkey, [In][Optional][MarshalAs(UnmanagedType.Struct)] object upperLeftX, [In][Optional][MarshalAs(UnmanagedType.Struct)] object upperLeftY, [In][Optional][MarshalAs(UnmanagedType.Struct)] object lowerRightX, [In][Optional][MarshalAs(UnmanagedType.Struct)] object lowerRightY);

		/// <summary>
		/// The marshaler adapts the server's IEnumVARIANT to the IEnumerator that foreach over this
		/// class relies on.
		/// </summary>
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
}
