/*
 * Wraps a COM segment collection: the Guid names the COM class that is created, and each extern
 * member is forwarded to that COM object, so no state is kept on the .NET side. Find looks an item
 * up by search kind and text, Create makes a segment from a source and a destination station, and
 * GetEnumerator lets foreach walk the collection.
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
    [Guid("62CA0BC2-16EB-11D0-BE7F-0020AF0F614B")]
    [ComImport]
    public class SegmentsClass : ISegments, Segments, IEnumerable
    {
        /// <summary>
        /// When the caller leaves out start it is passed as 1; how start and the returned int are
        /// read is up to the COM object.
        /// </summary>
        [DispId(1610743812)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

        /// <summary>
        /// Both stations are marshaled as IDispatch, so any dispatch object compiles here. xVals
        /// and yVals go as VARIANTs and, being Optional, may be left out by callers.
        /// </summary>
        [DispId(1610743813)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Segment Create([In][MarshalAs(UnmanagedType.IDispatch)] object srcStation, [In][MarshalAs(UnmanagedType.IDispatch)] object destStation, [In] bool Rotate, [In] bool Flip, [In][Optional][MarshalAs(UnmanagedType.Struct)] object xVals, [In][Optional][MarshalAs(UnmanagedType.Struct)] object yVals);

        /// <summary>
        /// DispId -4 is the standard enumerator id, and the custom marshaler turns the returned
        /// IEnumVARIANT into an IEnumerator for foreach. FRestricted hides it from scripting member
        /// lists.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
