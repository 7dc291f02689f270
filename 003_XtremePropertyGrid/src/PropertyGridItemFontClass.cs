/*
 * Wraps a font-type property-grid item as a COM class whose extern members forward to the COM
 * object. It offers the same two child-adding calls as the general item class, under the same
 * dispatch IDs.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    [ComImport, Guid("57B03A10-CECD-496E-8BEE-9A49F1ABB8AC"), ClassInterface(ClassInterfaceType.None), DefaultMember("Value")]
    public class PropertyGridItemFontClass : IPropertyGridItemFont, PropertyGridItemFont
    {
        // Methods
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(100)]
        public virtual extern PropertyGridItem AddChildItem([In] PropertyItemType Type, [MarshalAs(UnmanagedType.BStr), In] string Title, [MarshalAs(UnmanagedType.Struct), In] object Value);
        /// <summary>
        /// Dispatch ID 102 matches AddChildItemBinded on the general item class, and Handler
        /// crosses as an IDispatch pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(102)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern PropertyGridItem AddChildItemBinded([In] PropertyItemType Type, [MarshalAs(UnmanagedType.IDispatch), In] object Handler, [MarshalAs(UnmanagedType.BStr), In] string Property);
    }
}
