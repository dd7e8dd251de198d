/*
 * Wraps a COM status-histogram collection whose extern members are forwarded to the COM class
 * named by the Guid. Create builds a histogram from a rectangle, an expression, a value range and
 * cell count, display flags and colors. Find and the enumerator give lookup and iteration.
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
    [Guid("F44AA183-18AA-11D0-BE81-0020AF0F614B")]
    [ComImport]
    public class StatusHistogramsClass : IStatusHistograms, StatusHistograms, IEnumerable
    {
        /// <summary>
        /// start is 1 when omitted.
        /// </summary>
        [DispId(1610743812)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

        /// <summary>
        /// Sixteen parameters, all required: the rectangle, the expression text as a BSTR, minimum
        /// and maximum as doubles, numCells, two flags, a border-type enumeration and five int
        /// colors. No range check happens on this side, so minimum, maximum and numCells reach the
        /// COM object exactly as given.
        /// </summary>
        [DispId(1610743813)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern statusHistogram Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In][MarshalAs(UnmanagedType.BStr)] string expression, [In] double minimum, [In] double maximum, [In] int numCells, [In] bool CumulativeLine, [In] bool ExteriorCells, [In] smBorderType BorderType, [In] int BarColor, [In] int BarFrameColor, [In] int cumulLineColor, [In] int BorderColor, [In] int areaColor);

        /// <summary>
        /// Id -4 plus the marshaler let foreach walk the histograms.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
