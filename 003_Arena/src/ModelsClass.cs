/*
 * Wraps a COM collection of models. Find searches it, Add and Open return models from it, Close is
 * forwarded to it, and GetEnumerator lets foreach walk it. Each returned Model is a
 * runtime-callable wrapper around a COM interface pointer, so its lifetime follows that COM
 * object.
 */
using System;
using System.Collections;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Arena
{
	[ComImport]
	[Guid("D2235D83-E4C7-11CF-96E7-0020AF6D0CAD")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public class ModelsClass : Models, IModels, IEnumerable
	{
		[DispId(1610743812)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610743813)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Model Add();

		[DispId(1610743814)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Model Open([In][MarshalAs(UnmanagedType.BStr)] string Name);

		[DispId(1610743815)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Close();

		/// <summary>
		/// Dispatch ID -4 is the standard COM member that yields an IEnumVARIANT. The custom
		/// marshaler turns it into a .NET IEnumerator, and the restricted flag keeps it from being
		/// called by name in macro languages.
		/// </summary>
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();

		/// <summary>
		/// Hidden from type-library browsers but still callable; openType is passed as a plain enum
		/// value next to the BSTR name.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(1610743816)]
		public virtual extern Model OpenEx([In][MarshalAs(UnmanagedType.BStr)] string Name, [In] smModelsOpenExType openType);
	}
}
