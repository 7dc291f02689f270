/*
 * Exposes a COM property-grid control to managed code as a class whose members have no managed
 * body. The runtime forwards each extern call to the underlying COM object, matched by dispatch
 * ID. AddCategory creates top-level items and FindItem looks items up, and both return
 * PropertyGridItem references. The events follow the _DPropertyGridEvents source interface.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// ComSourceInterfaces names _DPropertyGridEvents as the outgoing interface, so the event
    /// declarations below must keep the same names and signatures as that interface's methods.
    /// </summary>
    [ComImport, ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl), Guid("E5809CD7-36BB-4F42-BD40-21C232D286BE"), ComSourceInterfaces(typeof(_DPropertyGridEvents))]
    public class PropertyGridClass : _DPropertyGrid, PropertyGrid, _DPropertyGridEvents_Event
    {
        // Methods
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-552)]
        public virtual extern void AboutBox();
        /// <summary>
        /// Title crosses as a BStr, and the new category comes back as a PropertyGridItem interface
        /// that children can be added to.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(100)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern PropertyGridItem AddCategory([In, MarshalAs(UnmanagedType.BStr)] string Title);
        /// <summary>
        /// 0x65 is 101, the dispatch ID after AddCategory's 100, and it must equal the ID given to
        /// FindItem in _DPropertyGrid.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x65)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern PropertyGridItem FindItem([MarshalAs(UnmanagedType.Struct), In] object CaptionOrTag);
        // Events, joined to the control through _DPropertyGridEvents_EventProvider
        public virtual extern event _DPropertyGridEvents_InplaceButtonDownEventHandler InplaceButtonDown;
        public virtual extern event _DPropertyGridEvents_KeyUpEventHandler KeyUp;
        public virtual extern event _DPropertyGridEvents_KeyDownEventHandler KeyDown;
        public virtual extern event _DPropertyGridEvents_DblClickEventHandler DblClick;
        public virtual extern event _DPropertyGridEvents_PropertySortChangedEventHandler PropertySortChanged;
        public virtual extern event _DPropertyGridEvents_RClickEventHandler RClick;
        public virtual extern event _DPropertyGridEvents_SelectionChangedEventHandler SelectionChanged;
        public virtual extern event _DPropertyGridEvents_ValueChangedEventHandler ValueChanged;
    }
}
