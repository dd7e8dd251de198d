/*
 * Wraps a COM selection object, with every member forwarded as an extern call to the COM class
 * named by the Guid. Shapes join it through Add or SelectAll. Most editing calls take no
 * arguments, so whatever they work on is held by the COM object, and their effect depends on what
 * was added or selected before them. Find and GetEnumerator follow the same pattern as the other
 * collection wrappers in this namespace.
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
    [Guid("79253503-1E06-11D0-BE86-0020AF0F614B")]
    [ComImport]
    public class SelectionClass : ISelection, Selection, IEnumerable
    {
        /// <summary>
        /// start defaults to 1 when omitted; the result is whatever int the COM object returns.
        /// </summary>
        [DispId(1610743812)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int Find([In] smFindType findType, [In][MarshalAs(UnmanagedType.BStr)] string text, [In] int start = 1);

        /// <summary>
        /// The shape goes as IDispatch, so the compiler does not check its type.
        /// </summary>
        [DispId(1610743820)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Add([In][MarshalAs(UnmanagedType.IDispatch)] object shape);

        /// <summary>
        /// Cut, Copy, Duplicate and Delete carry no arguments; they rely entirely on the selection
        /// already built up on the COM side.
        /// </summary>
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Cut();

        [DispId(1610743822)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Copy();

        [DispId(1610743823)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Duplicate();

        [DispId(1610743824)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Delete();

        [DispId(1610743825)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SelectAll();

        [DispId(1610743826)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeselectAll();

        /// <summary>
        /// Group and Ungroup are separate calls with no arguments, so pairing them is left to the
        /// caller.
        /// </summary>
        [DispId(1610743827)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Group();

        [DispId(1610743828)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Ungroup();

        [DispId(1610743829)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Rotate();

        [DispId(1610743830)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void FlipHorizontal();

        [DispId(1610743831)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void FlipVertical();

        [DispId(1610743832)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void MoveToBottom();

        [DispId(1610743833)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void MoveToTop();

        [DispId(1610743834)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SnapToGrid();

        /// <summary>
        /// The offsets are plain ints passed by value; their units are set by the COM object.
        /// </summary>
        [DispId(1610743835)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Move([In] int offsetX, [In] int offsetY);

        /// <summary>
        /// Id -4 is the standard enumerator dispatch id; the marshaler exposes it as an
        /// IEnumerator, and FRestricted hides it from scripting lists.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();

        /// <summary>
        /// These DispIds skip past the ones above; late-bound callers find members by these exact
        /// values, so they must stay as declared.
        /// </summary>
        [DispId(1610743840)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Align([In] smAlignType AlignType);

        [DispId(1610743841)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Distribute([In] smSpaceType spaceType);
    }
}
