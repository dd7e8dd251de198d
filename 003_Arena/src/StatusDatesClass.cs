/*
 * Wraps a COM status-date collection, with each extern member forwarded to the COM class named by
 * the Guid. Create takes a rectangle, three enumeration settings for display type, format and
 * units, a start date and time, colors and a font, and returns the new date item. Find looks items
 * up by search kind and text, and the enumerator iterates over them.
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
    [Guid("F44AA177-18AA-11D0-BE81-0020AF0F614B")]
    [ComImport]
    public class StatusDatesClass : IStatusDates, StatusDates, IEnumerable
    {
        /// <summary>
        /// Leaving out start passes 1; how the returned index is read is decided by the COM object.
        /// </summary>
        [DispId(1610743812)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

        /// <summary>
        /// The start date and time go as separate int parameters in month, day, year, hour, minute,
        /// second order, as named. The colors are ints and the font is a BSTR.
        /// </summary>
        [DispId(1610743813)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern statusDate Create([In] int x1, [In] int y1, [In] int x2, [In] int y2, [In] smDateDisplayType dateType, [In] smDateFormatType DateFormat, [In] smDateUnitType dateUnits, [In] int StartMonth, [In] int StartDay, [In] int StartYear, [In] int StartHour, [In] int StartMinute, [In] int StartSecond, [In] int BorderColor, [In] int areaColor, [In] int fontColor, [In][MarshalAs(UnmanagedType.BStr)] string fontName);

        /// <summary>
        /// DispId -4 with the custom marshaler turns the COM enumerator into an IEnumerator, so
        /// foreach works; FRestricted hides the member from scripting lists.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
