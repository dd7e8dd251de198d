/*
 * Wraps a COM seize-area collection whose members are all extern calls forwarded to the COM object
 * named by the Guid. Areas are created from a resource picture, a seize type and coordinate
 * arrays, can be looked up with Find and are walked through the enumerator.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
#pragma warning disable

namespace Arena
{
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("90080A92-17D0-11D0-BE81-0020AF0F614B")]
    [ComImport]
    public class SeizeAreasClass : ISeizeAreas, SeizeAreas, IEnumerable
    {
        /// <summary>
        /// start is 1 when omitted.
        /// </summary>
        [DispId(1610743812)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);
        /// <summary>
        /// Unlike the segment Create, both coordinate VARIANTs are required here; seizeType is a
        /// plain int, so nothing on this side limits its value.
        /// </summary>
        [DispId(1610743813)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern SeizeArea Create([In][MarshalAs(UnmanagedType.IDispatch)] object resourcePicture, [In] int seizeType, [In][MarshalAs(UnmanagedType.Struct)] object xVals, [In][MarshalAs(UnmanagedType.Struct)] object yVals);
        /// <summary>
        /// Id -4 plus the custom marshaler turn the COM enumerator into an IEnumerator for foreach.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
