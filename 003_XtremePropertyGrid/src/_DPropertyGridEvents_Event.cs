/*
 * Declares the grid control's eight events as ordinary .NET events, so callers can write
 * grid.ValueChanged += handler. The ComEventInterface attribute makes the runtime serve these add
 * and remove calls on a PropertyGrid object through _DPropertyGridEvents_EventProvider, and
 * _DPropertyGridEvents is the source interface whose calls raise them.
 */
using System.Runtime.InteropServices;

namespace XtremePropertyGrid
{
    /// <summary>
    /// The grid's events as .NET events; _DPropertyGridEvents_EventProvider joins each handler to
    /// the control's connection point.
    /// </summary>
    [ComEventInterface(typeof(_DPropertyGridEvents), typeof(_DPropertyGridEvents_EventProvider)), ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _DPropertyGridEvents_Event
    {
        event _DPropertyGridEvents_InplaceButtonDownEventHandler InplaceButtonDown;
        event _DPropertyGridEvents_KeyUpEventHandler KeyUp;
        event _DPropertyGridEvents_KeyDownEventHandler KeyDown;
        event _DPropertyGridEvents_DblClickEventHandler DblClick;
        event _DPropertyGridEvents_PropertySortChangedEventHandler PropertySortChanged;
        event _DPropertyGridEvents_RClickEventHandler RClick;
        event _DPropertyGridEvents_SelectionChangedEventHandler SelectionChanged;
        event _DPropertyGridEvents_ValueChangedEventHandler ValueChanged;
    }
}
