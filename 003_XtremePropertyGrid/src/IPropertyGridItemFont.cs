using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Dispatch-only interface; DispIds 100 and 102 match the other item interfaces and must stay
    /// in step with the type library.
    /// </summary>
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable), DefaultMember("Value"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), GuidAttribute("C0F773A5-62A8-4D96-B165-EE284F8AB188"), ComImport]
    public interface IPropertyGridItemFont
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
        [DispIdAttribute(102), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        PropertyGridItem AddChildItemBinded([In] PropertyItemType Type, [In, MarshalAs(UnmanagedType.IDispatch)] object Handler, [In, MarshalAs(UnmanagedType.BStr)] string Property);
    }
}
