using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Dispatch-only interface whose default member is Value, so calls resolve by DispId and the
    /// numbers must stay as they are.
    /// </summary>
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable), DefaultMember("Value"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), GuidAttribute("FBA49F02-30A2-44EC-80AB-2ED11DD3D998"), ComImport]
    public interface IPropertyGridItem
    {
        /// <summary>
        /// Value is marshaled as a VARIANT, so it accepts any type that can become a VARIANT; the
        /// new child item comes back as an interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall),
            DispIdAttribute(100)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PropertyGridItem AddChildItem([In] PropertyItemType Type, [In, MarshalAs(UnmanagedType.BStr)] string Title, [In,MarshalAs(UnmanagedType.Struct)]  object Value);

        /// <summary>
        /// Handler goes through IDispatch, and Property names a member on it that the child item
        /// binds to.
        /// </summary>
        [DispIdAttribute(102),
            MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PropertyGridItem AddChildItemBinded([In] PropertyItemType Type, [In, MarshalAs(UnmanagedType.IDispatch)] object Handler, [In, MarshalAs(UnmanagedType.BStr)] string Property);
        /// <summary>
        /// Prompt is optional; when it is left out, a missing-argument value is passed and the COM
        /// object uses its own default.
        /// </summary>
        [DispIdAttribute(103), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetMask([In, MarshalAs(UnmanagedType.BStr)] string Mask, [In, MarshalAs(UnmanagedType.BStr)] string Literal, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Prompt);

        /// <summary>
        /// Value is DispId 0, the default member; the DispIds of the other properties below are
        /// not known here, and nothing reaches them by DispId without COM.
        /// </summary>
        [DispIdAttribute(0)]
        object Value { [return: MarshalAs(UnmanagedType.Struct)] get; [param: In, MarshalAs(UnmanagedType.Struct)] set; }
        [DispIdAttribute(1)]
        string Caption { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispIdAttribute(2)]
        string Description { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispIdAttribute(3)]
        PropertyItemFlags Flags { get; [param: In] set; }
        [DispIdAttribute(4)]
        bool Expanded { get; [param: In] set; }
        [DispIdAttribute(5)]
        PropertyGridItems Childs { [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispIdAttribute(6)]
        ItemConstraints Constraints { [return: MarshalAs(UnmanagedType.Interface)] get; }
    }
}
