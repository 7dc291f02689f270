namespace XtremePropertyGrid
{
    /// <summary>
    /// Exposes no class interface, so COM sees only the _DPropertyGridEvents methods; the grid's
    /// connection point calls these methods when it raises events.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _DPropertyGridEvents_SinkHelper : _DPropertyGridEvents
    {
        public _DPropertyGridEvents_KeyDownEventHandler m_KeyDownDelegate;

        public _DPropertyGridEvents_KeyUpEventHandler m_KeyUpDelegate;

        public _DPropertyGridEvents_RClickEventHandler m_RClickDelegate;

        public _DPropertyGridEvents_DblClickEventHandler m_DblClickDelegate;

        public _DPropertyGridEvents_InplaceButtonDownEventHandler m_InplaceButtonDownDelegate;

        public _DPropertyGridEvents_ValueChangedEventHandler m_ValueChangedDelegate;

        public _DPropertyGridEvents_SelectionChangedEventHandler m_SelectionChangedDelegate;

        public _DPropertyGridEvents_PropertySortChangedEventHandler m_PropertySortChangedDelegate;

        /// <summary>
        /// Connection point cookie for this sink; zero until the sink is advised, and the value to
        /// pass back when unadvising.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Every handler checks its delegate for null first, so an event with no subscriber returns
        /// without doing anything.
        /// </summary>
        public void KeyDown(ref short a, short b)
        {
            if (m_KeyDownDelegate != null)
            {
                // The first argument is passed by ref, so a handler's change to it goes back to
                // the grid.
                m_KeyDownDelegate(ref a, b);
            }
            return;
        }

        public void KeyUp(ref short a, short b)
        {
            if (m_KeyUpDelegate != null)
            {
                m_KeyUpDelegate(ref a, b);
            }
            return;
        }

        public void RClick(XtremePropertyGrid.PropertyGridItem a)
        {
            if (m_RClickDelegate != null)
            {
                m_RClickDelegate(a);
            }
            return;
        }

        public void DblClick(XtremePropertyGrid.PropertyGridItem a)
        {
            if (m_DblClickDelegate != null)
            {
                m_DblClickDelegate(a);
            }
            return;
        }

        public void InplaceButtonDown(XtremePropertyGrid.PropertyGridItem a)
        {
            if (m_InplaceButtonDownDelegate != null)
            {
                m_InplaceButtonDownDelegate(a);
            }
            return;
        }

        public void ValueChanged(XtremePropertyGrid.PropertyGridItem a)
        {
            if (m_ValueChangedDelegate != null)
            {
                m_ValueChangedDelegate(a);
            }
            return;
        }

        public void SelectionChanged(XtremePropertyGrid.PropertyGridItem a)
        {
            if (m_SelectionChangedDelegate != null)
            {
                m_SelectionChangedDelegate(a);
            }
            return;
        }

        public void PropertySortChanged()
        {
            if (m_PropertySortChangedDelegate != null)
            {
                m_PropertySortChangedDelegate();
            }
            return;
        }

        /// <summary>
        /// Internal, so only code in this assembly creates sinks; every delegate starts null and
        /// the cookie starts at zero.
        /// </summary>
        internal _DPropertyGridEvents_SinkHelper()
            : base()
        {
            m_dwCookie = 0;
            m_KeyDownDelegate = null;
            m_KeyUpDelegate = null;
            m_RClickDelegate = null;
            m_DblClickDelegate = null;
            m_InplaceButtonDownDelegate = null;
            m_ValueChangedDelegate = null;
            m_SelectionChangedDelegate = null;
            m_PropertySortChangedDelegate = null;
            return;
        }
    }
}
