// Stand-in for NETXP.Controls.Docking TabbedGroups, TabGroupNode, TabPage and CloseRequestEventArgs (document tabs).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace NETXP.Controls.Docking
{
    public class CloseRequestEventArgs : CancelEventArgs { }

    internal static class TabStrip
    {
        /// <summary>Puts a small close button at the top right of a tab strip.</summary>
        public static void AddCloseButton(Panel panel, Action close)
        {
            var b = new Button { Text = "x", Size = new Size(20, 20), Padding = Padding.Empty, Font = new Font(FontFamily.GenericSansSerif, 7f, FontStyle.Bold), Anchor = AnchorStyles.Top | AnchorStyles.Right, TabStop = false };
            b.Click += (s, e) => close();
            panel.Resize += (s, e) => b.Location = new Point(panel.Width - b.Width - 1, 0);
            panel.Controls.Add(b);
        }

        /// <summary>Removes a page. Focus (and the form's active control) leaves it first and the next page is shown, which Mono needs.</summary>
        public static void Remove(System.Windows.Forms.TabControl tc, System.Windows.Forms.TabPage page)
        {
            if (page.ContainsFocus) tc.Focus();
            if (tc.GetContainerControl() is ContainerControl cc && cc.ActiveControl != null && page.Contains(cc.ActiveControl)) cc.ActiveControl = tc;
            tc.TabPages.Remove(page);
            int i = tc.SelectedIndex;
            if (i < 0 || tc.SelectedTab.Visible) return;
            tc.SelectedIndex = -1;
            tc.SelectedIndex = i;
        }
    }

    public delegate void PageCloseRequestHandler(TabbedGroups tg, CloseRequestEventArgs e);

    /// <summary>A document tab: Title is the tab caption, Control the hosted window.</summary>
    public class TabPage : System.Windows.Forms.TabPage
    {
        Control control;

        public TabPage() { }
        public TabPage(string title, Control control) : this() { Title = title; Control = control; }

        public string Title { get => Text; set => Text = value; }

        public Control Control
        {
            get => control;
            set
            {
                if (control != null && control.Parent == this) Controls.Remove(control);
                control = value;
                if (control == null) return;
                if (control is Form f) { f.TopLevel = false; f.FormBorderStyle = FormBorderStyle.None; }
                control.Dock = DockStyle.Fill;
                Controls.Add(control);
                control.Visible = true;
            }
        }

        public bool Selected
        {
            get => Parent is System.Windows.Forms.TabControl tc && tc.SelectedTab == this;
            set { if (value && Parent is System.Windows.Forms.TabControl tc) tc.SelectedTab = this; }
        }

        /// <summary>Brings the page to the front of its group, i.e. selects it.</summary>
        public new void BringToFront() => Selected = true;
    }

    /// <summary>The tab strip of one group; SelectedTab is the group's current page, whose control is activated when it is selected.</summary>
    public class GroupTabControl : System.Windows.Forms.TabControl
    {
        public new TabPage SelectedTab { get => base.SelectedTab as TabPage; set => base.SelectedTab = value; }

        internal bool Clearing;

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (!Clearing) SelectedTab?.Control?.Select();
        }
    }

    /// <summary>The pages of one group, found by index or by title.</summary>
    public class TabPageCollection : IEnumerable<TabPage>
    {
        readonly GroupTabControl tc;
        internal TabPageCollection(GroupTabControl tc) { this.tc = tc; }

        public int Count => tc.TabPages.Count;
        public TabPage this[int index] => (TabPage)tc.TabPages[index];
        public TabPage this[string title]
        {
            get
            {
                foreach (TabPage p in tc.TabPages) if (p.Title == title) return p;
                return null;
            }
        }

        public TabPage Add(TabPage page) { tc.TabPages.Add(page); return page; }
        internal void Remove(TabPage page) => TabStrip.Remove(tc, page);
        public void RemoveAt(int index) => TabStrip.Remove(tc, tc.TabPages[index]);
        public void Clear()
        {
            if (tc.ContainsFocus) tc.Focus();
            if (tc.GetContainerControl() is ContainerControl cc && cc.ActiveControl != null && tc.Contains(cc.ActiveControl)) cc.ActiveControl = tc;
            tc.Clearing = true;
            tc.TabPages.Clear();
            tc.Clearing = false;
        }
        public IEnumerator<TabPage> GetEnumerator() { foreach (TabPage p in tc.TabPages) yield return p; }
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>One group of document tabs with a close button for the selected page.</summary>
    public class TabGroupNode
    {
        readonly TabbedGroups owner;

        internal TabGroupNode(TabbedGroups owner)
        {
            this.owner = owner;
            TabControl = new GroupTabControl { AllowDrop = true };
            TabPages = new TabPageCollection(TabControl);
            Panel = new Panel();
            TabStrip.AddCloseButton(Panel, () => owner.RequestClose(this));
            Panel.Controls.Add(TabControl);
            TabControl.Dock = DockStyle.Fill;
            TabControl.Enter += (s, e) => owner.ActiveNode = this;
            TabControl.MouseDown += (s, e) => { owner.ActiveNode = this; owner.SelectTabAt(this, e); };
            TabControl.ContextMenu = owner.ContextMenu;
            TabControl.Click += (s, e) => owner.RaiseClick();
            TabControl.DragEnter += (s, e) => owner.RaiseDragEnter(e);
            TabControl.DragDrop += (s, e) => owner.RaiseDragDrop(e);
        }

        internal Panel Panel { get; }
        public GroupTabControl TabControl { get; }
        public TabPageCollection TabPages { get; }
    }

    /// <summary>The root row of groups.</summary>
    public class TabGroupSequence
    {
        readonly TabbedGroups owner;
        internal TabGroupSequence(TabbedGroups owner) { this.owner = owner; }
        internal List<TabGroupNode> Nodes { get; } = new List<TabGroupNode>();

        public TabGroupNode AddNewNode()
        {
            var n = new TabGroupNode(owner);
            Nodes.Add(n);
            owner.Controls.Add(n.Panel);
            if (owner.ActiveNode == null) owner.ActiveNode = n;
            owner.PerformLayout();
            return n;
        }

        internal void Remove(TabGroupNode n)
        {
            Nodes.Remove(n);
            owner.Controls.Remove(n.Panel);
            if (owner.ActiveNode == n) owner.ActiveNode = Nodes.Count > 0 ? Nodes[0] : null;
            owner.PerformLayout();
        }
    }

    /// <summary>Document area: groups of tabs side by side. Closing a tab asks PageCloseRequest first.</summary>
    public class TabbedGroups : Panel, ISupportInitialize
    {
        public TabbedGroups() { RootSequence = new TabGroupSequence(this); }

        public event PageCloseRequestHandler PageCloseRequest;

        public TabGroupSequence RootSequence { get; }
        public TabGroupNode ActiveNode { get; set; }
        public TabGroupNode SelectedNode { get => ActiveNode; set => ActiveNode = value; }
        public bool AtLeastOneNode { get; set; }
        public bool PageCloseWhenEmpty { get; set; }
        public bool Dirty { get; set; }
        public Shortcut CloseShortcut { get; set; }
        public Shortcut MoveNextShortcut { get; set; }
        public Shortcut MovePreviousShortcut { get; set; }
        public Shortcut ProportionalResizeShortcut { get; set; }
        public Shortcut SelectedShortcut { get; set; }
        public Shortcut SplitHorizontalShortcut { get; set; }
        public Shortcut SplitVerticalShortcut { get; set; }

        public TabGroupNode FirstNode() => RootSequence.Nodes.Count > 0 ? RootSequence.Nodes[0] : null;

        public TabGroupNode NextNode(TabGroupNode node)
        {
            int i = RootSequence.Nodes.IndexOf(node);
            return i >= 0 && i + 1 < RootSequence.Nodes.Count ? RootSequence.Nodes[i + 1] : null;
        }

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>The user closes the selected page of a group: PageCloseRequest may cancel, else the page goes.</summary>
        internal void RequestClose(TabGroupNode node)
        {
            var page = node.TabControl.SelectedTab;
            if (page == null) return;
            ActiveNode = node;
            var e = new CloseRequestEventArgs();
            PageCloseRequest?.Invoke(this, e);
            if (e.Cancel) return;
            node.TabPages.Remove(page);
            if (node.TabPages.Count == 0 && PageCloseWhenEmpty && !(AtLeastOneNode && RootSequence.Nodes.Count == 1)) RootSequence.Remove(node);
        }

        /// <summary>A right click on a tab selects it before the context menu (the group's own, taken from this control) shows.</summary>
        internal void SelectTabAt(TabGroupNode node, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Right) return;
            for (int i = 0; i < node.TabControl.TabCount; i++)
                if (node.TabControl.GetTabRect(i).Contains(e.Location)) node.TabControl.SelectedIndex = i;
        }

        protected override void OnContextMenuChanged(EventArgs e)
        {
            base.OnContextMenuChanged(e);
            foreach (var n in RootSequence.Nodes) n.TabControl.ContextMenu = ContextMenu;
        }

        internal void RaiseClick() => OnClick(EventArgs.Empty);
        internal void RaiseDragEnter(DragEventArgs e) => OnDragEnter(e);
        internal void RaiseDragDrop(DragEventArgs e) => OnDragDrop(e);

        protected override void OnLayout(LayoutEventArgs levent)
        {
            var nodes = RootSequence.Nodes;
            var area = DisplayRectangle;
            for (int i = 0; i < nodes.Count; i++)
            {
                int x = area.Left + area.Width * i / nodes.Count;
                nodes[i].Panel.Bounds = new Rectangle(x, area.Top, area.Left + area.Width * (i + 1) / nodes.Count - x, area.Height);
            }
        }
    }
}
