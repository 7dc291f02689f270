/*
 * Connects .NET event subscriptions on a grid object to the COM connection-point protocol. All
 * eight events share one _DPropertyGridEvents_SinkHelper. The first add to any event finds the
 * connection point and advises that sink. Each later add or remove only changes the sink's
 * delegate field for its event, and the sink is unadvised once every field is null again or
 * Dispose runs. Every accessor and Dispose locks on the provider, so subscription changes on
 * different threads don't interleave with advising or unadvising.
 */
using System;
using System.Runtime.InteropServices.ComTypes;

namespace XtremePropertyGrid
{
    /// <summary>
    /// Made by the runtime for a PropertyGridClass object when a handler is added: one sink is
    /// advised on the control's _DPropertyGridEvents connection point at the first handler and
    /// unadvised when the last one is removed.
    /// </summary>
    internal sealed class _DPropertyGridEvents_EventProvider : _DPropertyGridEvents_Event, IDisposable
    {
        /// <summary>
        /// Set once, from the object the constructor receives; the cast throws InvalidCastException
        /// if that object does not implement IConnectionPointContainer.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Null whenever m_Sink is null; Sink sets both and Release clears both.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        private _DPropertyGridEvents_SinkHelper m_Sink;

        public _DPropertyGridEvents_EventProvider(object pointContainer)
        {
            m_ConnectionPointContainer = (IConnectionPointContainer)pointContainer;
        }

        private _DPropertyGridEvents_SinkHelper Sink()
        {
            if (m_Sink == null)
            {
                Guid iid = typeof(_DPropertyGridEvents).GUID;
                m_ConnectionPointContainer.FindConnectionPoint(ref iid, out m_ConnectionPoint);
                m_Sink = new _DPropertyGridEvents_SinkHelper();
                // The cookie is kept on the sink because Release must pass it to Unadvise.
                m_ConnectionPoint.Advise(m_Sink, out m_Sink.m_dwCookie);
            }
            return m_Sink;
        }

        /// <summary>
        /// With always false, the sink stays advised while any event still has a handler: with
        /// handlers on KeyUp and DblClick, removing the KeyUp one leaves m_DblClickDelegate set, so
        /// nothing is unadvised.
        /// </summary>
        private void Release(bool always)
        {
            if (m_Sink == null) return;
            // Names every delegate field of the sink; an event whose field were left out here
            // would be unadvised while it still had handlers.
            if (!always && (m_Sink.m_InplaceButtonDownDelegate != null || m_Sink.m_KeyUpDelegate != null || m_Sink.m_KeyDownDelegate != null || m_Sink.m_DblClickDelegate != null
                || m_Sink.m_PropertySortChangedDelegate != null || m_Sink.m_RClickDelegate != null || m_Sink.m_SelectionChangedDelegate != null || m_Sink.m_ValueChangedDelegate != null)) return;
            m_ConnectionPoint.Unadvise(m_Sink.m_dwCookie);
            m_ConnectionPoint = null;
            m_Sink = null;
        }

        public event _DPropertyGridEvents_InplaceButtonDownEventHandler InplaceButtonDown
        {
            add { lock (this) Sink().m_InplaceButtonDownDelegate += value; }
            // Removing when no sink is advised does nothing; removing a handler that was never
            // added leaves the delegate as it was.
            remove { lock (this) if (m_Sink != null) { m_Sink.m_InplaceButtonDownDelegate -= value; Release(false); } }
        }
        public event _DPropertyGridEvents_KeyUpEventHandler KeyUp
        {
            add { lock (this) Sink().m_KeyUpDelegate += value; }
            remove { lock (this) if (m_Sink != null) { m_Sink.m_KeyUpDelegate -= value; Release(false); } }
        }
        public event _DPropertyGridEvents_KeyDownEventHandler KeyDown
        {
            add { lock (this) Sink().m_KeyDownDelegate += value; }
            remove { lock (this) if (m_Sink != null) { m_Sink.m_KeyDownDelegate -= value; Release(false); } }
        }
        public event _DPropertyGridEvents_DblClickEventHandler DblClick
        {
            add { lock (this) Sink().m_DblClickDelegate += value; }
            remove { lock (this) if (m_Sink != null) { m_Sink.m_DblClickDelegate -= value; Release(false); } }
        }
        public event _DPropertyGridEvents_PropertySortChangedEventHandler PropertySortChanged
        {
            add { lock (this) Sink().m_PropertySortChangedDelegate += value; }
            remove { lock (this) if (m_Sink != null) { m_Sink.m_PropertySortChangedDelegate -= value; Release(false); } }
        }
        public event _DPropertyGridEvents_RClickEventHandler RClick
        {
            add { lock (this) Sink().m_RClickDelegate += value; }
            remove { lock (this) if (m_Sink != null) { m_Sink.m_RClickDelegate -= value; Release(false); } }
        }
        public event _DPropertyGridEvents_SelectionChangedEventHandler SelectionChanged
        {
            add { lock (this) Sink().m_SelectionChangedDelegate += value; }
            remove { lock (this) if (m_Sink != null) { m_Sink.m_SelectionChangedDelegate -= value; Release(false); } }
        }
        public event _DPropertyGridEvents_ValueChangedEventHandler ValueChanged
        {
            add { lock (this) Sink().m_ValueChangedDelegate += value; }
            remove { lock (this) if (m_Sink != null) { m_Sink.m_ValueChangedDelegate -= value; Release(false); } }
        }

        public void Dispose()
        {
            // Unadvises even while handlers remain; their delegates are dropped with the sink, and
            // a later add advises a new, empty one.
            lock (this) Release(true);
        }
    }
}
