using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Dispatch-only interface with the same DispIds, 100 and 102, as IPropertyGridItem, so child
    /// items get added in the same way.
    /// </summary>
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable), DefaultMember("Value"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), GuidAttribute("04DD39EA-6750-4257-A80A-A33F44022395"), ComImport]
    public interface IPropertyGridItemDate
    {
        /// <summary>
        /// Value is marshaled as a VARIANT; the child item is returned through its interface.
        /// </summary>
        [DispIdAttribute(100),
            MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PropertyGridItem AddChildItem([In] PropertyItemType Type, [In, MarshalAs(UnmanagedType.BStr)] string Title, [In, MarshalAs(UnmanagedType.Struct)] object Value);

        /// <summary>
        /// Handler is passed as IDispatch; Property names the member to bind.
        /// </summary>
        [DispIdAttribute(102),
            MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PropertyGridItem AddChildItemBinded([In] PropertyItemType Type, [In, MarshalAs(UnmanagedType.IDispatch)] object Handler, [In, MarshalAs(UnmanagedType.BStr)] string Property);
    }
}
