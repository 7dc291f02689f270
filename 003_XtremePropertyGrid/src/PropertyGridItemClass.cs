/*
 * Wraps one COM property-grid item, and managed calls go straight to the COM object by dispatch
 * ID. An item adds children either with a fixed starting value or bound to a property of another
 * automation object. It exposes its children through Childs and its limits through Constraints,
 * and carries its caption, description, flags and expanded state.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// DefaultMember("Value") pairs with Value's dispatch ID 0, so late-bound callers that use the
    /// item without naming a member read or write Value.
    /// </summary>
    [ComImport, Guid("D7AB62BF-2D10-412D-9C62-7BADC3142A14"), DefaultMember("Value"), ClassInterface(ClassInterfaceType.None)]
    public class PropertyGridItemClass : IPropertyGridItem, PropertyGridItem
    {
        // Methods
        [DispId(100), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern PropertyGridItem AddChildItem([In] PropertyItemType Type, [In, MarshalAs(UnmanagedType.BStr)] string Title, [In, MarshalAs(UnmanagedType.Struct)] object Value);
        /// <summary>
        /// Handler crosses as an IDispatch pointer and Property as a BStr name, instead of the
        /// concrete starting value that AddChildItem takes.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(102)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern PropertyGridItem AddChildItemBinded([In] PropertyItemType Type, [In, MarshalAs(UnmanagedType.IDispatch)] object Handler, [In, MarshalAs(UnmanagedType.BStr)] string Property);
        /// <summary>
        /// Prompt is marked optional and may be left out, while Mask and Literal are always passed
        /// as BStr strings.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(103)]
        public virtual extern void SetMask([In, MarshalAs(UnmanagedType.BStr)] string Mask, [In, MarshalAs(UnmanagedType.BStr)] string Literal, [Optional, MarshalAs(UnmanagedType.Struct), In] object Prompt);
        /// <summary>
        /// Value is marshaled as a VARIANT, so one property carries strings, numbers, dates or
        /// other item contents.
        /// </summary>
        [DispId(0)]
        public virtual extern object Value { [return: MarshalAs(UnmanagedType.Struct)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0)] get; [param: In, MarshalAs(UnmanagedType.Struct)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0)] set; }
        /// <summary>
        /// Caption has only a getter, so managed code cannot rename an item through this class.
        /// </summary>
        [DispId(1)]
        public virtual extern string Caption { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)] get; }
        [DispId(2)]
        public virtual extern string Description { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)] set; }
        /// <summary>
        /// PropertyItemFlags values are single bits that can be combined; for example 3 sets both
        /// ItemHasEdit and ItemHasExpandButton.
        /// </summary>
        [DispId(3)]
        public virtual extern PropertyItemFlags Flags { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)] get; [param: In] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)] set; }
        [DispId(4)]
        public virtual extern bool Expanded { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)] get; [param: In] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)] set; }
        /// <summary>
        /// Returns the children as a PropertyGridItems collection, which can be counted, indexed,
        /// enumerated and cleared.
        /// </summary>
        [DispId(5)]
        public virtual extern PropertyGridItems Childs { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)] get; }
        [DispId(6)]
        public virtual extern ItemConstraints Constraints { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)] get; }
    }
}
