/*
 * Wraps a COM shape collection whose members are extern calls forwarded to the COM class named by
 * the Guid. Each Create method builds one drawing primitive from coordinates or coordinate arrays
 * and returns it as a shape interface. Add takes an existing shape, Find looks items up by search
 * kind and text, and the enumerator exposes the collection to foreach.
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
    [Guid("379CDA11-1556-11D0-BE7E-0020AF0F614B")]
    [ComImport]
    public class ShapesClass : IShapes, Shapes, IEnumerable
    {
        /// <summary>
        /// Omitting start passes 1.
        /// </summary>
        [DispId(1610743812)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

        /// <summary>
        /// A line and a box both take two corner points as four separate ints, in x then y order
        /// per point.
        /// </summary>
        [DispId(1610743813)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern shape CreateLine([In] int firstPointX, [In] int firstPointY, [In] int secondPointX, [In] int secondPointY);

        [DispId(1610743814)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern shape CreateBox([In] int firstPointX, [In] int firstPointY, [In] int secondPointX, [In] int secondPointY);

        /// <summary>
        /// Polyline, polygon and Bezier each take their x and y coordinates as two separate VARIANT
        /// arrays, so the compiler does not check their element types or whether their lengths
        /// match.
        /// </summary>
        [DispId(1610743815)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern shape CreatePolyline([In][MarshalAs(UnmanagedType.Struct)] object xValues, [In][MarshalAs(UnmanagedType.Struct)] object yValues);

        [DispId(1610743816)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern shape CreatePolygon([In][MarshalAs(UnmanagedType.Struct)] object xValues, [In][MarshalAs(UnmanagedType.Struct)] object yValues);

        [DispId(1610743817)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern shape CreateBezier([In][MarshalAs(UnmanagedType.Struct)] object xValues, [In][MarshalAs(UnmanagedType.Struct)] object yValues);

        /// <summary>
        /// The first four ints give the bounding rectangle by its upper-left and lower-right
        /// corners; the last four give the start and end points, again as x then y.
        /// </summary>
        [DispId(1610743818)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern shape CreateArc([In] int upperLeftX, [In] int upperLeftY, [In] int lowerRightX, [In] int lowerRightY, [In] int startPointX, [In] int startPointY, [In] int endPointX, [In] int endPointY);

        /// <summary>
        /// The ellipse uses the same bounding-corner order as CreateArc, without the start and end
        /// points.
        /// </summary>
        [DispId(1610743819)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern shape CreateEllipse([In] int upperLeftX, [In] int upperLeftY, [In] int lowerRightX, [In] int lowerRightY);

        /// <summary>
        /// The @ prefix lets the keyword string serve as the parameter name for the text to draw.
        /// The text and the font name are marshaled as BSTRs, and height and angle are plain ints.
        /// </summary>
        [DispId(1610743820)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern shape CreateText([In] int bottomLeftX, [In] int bottomLeftY, [In][MarshalAs(UnmanagedType.BStr)] string @string, [In][MarshalAs(UnmanagedType.BStr)] string fontName, [In] int height, [In] int angle, [In] bool bold, [In] bool italic, [In] bool underline);

        /// <summary>
        /// TypeLibFunc FHidden marks this member as hidden in the type library, but it can still be
        /// called.
        /// </summary>
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void Add([In][MarshalAs(UnmanagedType.IDispatch)] object shape);

        /// <summary>
        /// Id -4 plus the custom marshaler let foreach walk the COM collection through IEnumerator.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
