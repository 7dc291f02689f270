/*
 * Defines the grid's outgoing event interface and one managed delegate per event. Each delegate
 * mirrors the signature of its interface method, so handlers attached to PropertyGridClass events
 * receive the same arguments the control passes when it fires that event.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// ComVisible(false) keeps these delegate types out of what COM clients see, since they exist
    /// only for managed handlers.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DPropertyGridEvents_DblClickEventHandler([MarshalAs(UnmanagedType.Interface)] PropertyGridItem Item);

    [ComVisible(false)]
    public delegate void _DPropertyGridEvents_InplaceButtonDownEventHandler([MarshalAs(UnmanagedType.Interface)] PropertyGridItem Item);

    /// <summary>
    /// KeyCode is passed by reference, so a handler can change the key code it hands back, while
    /// Shift is passed by value.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DPropertyGridEvents_KeyDownEventHandler(ref short KeyCode, short Shift);

    [ComVisible(false)]
    public delegate void _DPropertyGridEvents_KeyUpEventHandler(ref short KeyCode, short Shift);

    /// <summary>
    /// This event carries no argument, so nothing about the new sort order reaches the handler.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DPropertyGridEvents_PropertySortChangedEventHandler();

    [ComVisible(false)]
    public delegate void _DPropertyGridEvents_RClickEventHandler([MarshalAs(UnmanagedType.Interface)] PropertyGridItem Item);

    [ComVisible(false)]
    public delegate void _DPropertyGridEvents_SelectionChangedEventHandler([MarshalAs(UnmanagedType.Interface)] PropertyGridItem Item);

    [ComVisible(false)]
    public delegate void _DPropertyGridEvents_ValueChangedEventHandler([MarshalAs(UnmanagedType.Interface)] PropertyGridItem Item);

    /// <summary>
    /// The control raises these events through IDispatch by the IDs below, so each ID must stay
    /// paired with its method.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("FDF3E632-9C8A-488B-8D2D-3B445A8FEA60"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface _DPropertyGridEvents
	{
		// Methods
		[DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void InplaceButtonDown([MarshalAs(UnmanagedType.Interface)] PropertyGridItem Item);
		/// <summary>
		/// -604 and -602 are the standard dispatch IDs for key-up and key-down events.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-604)]
		void KeyUp(ref short KeyCode, short Shift);
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-602)]
		void KeyDown(ref short KeyCode, short Shift);
		[DispId(5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void DblClick([MarshalAs(UnmanagedType.Interface)] PropertyGridItem Item);
		[DispId(1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void PropertySortChanged();
		[DispId(6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void RClick([MarshalAs(UnmanagedType.Interface)] PropertyGridItem Item);
		[DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void SelectionChanged([MarshalAs(UnmanagedType.Interface)] PropertyGridItem Item);
		[DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		void ValueChanged([MarshalAs(UnmanagedType.Interface)] PropertyGridItem Item);
	}
}
