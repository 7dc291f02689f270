// Stand-in for NETXP.Controls.Bars ListBar, ListBarGroup, ListBarItem and ItemClickedEventArgs (an Outlook-style bar of groups of items).
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace NETXP.Controls.Bars
{
    public enum ListBarGroupView { LargeIcons, SmallIcons }

    public class ItemClickedEventArgs : EventArgs
    {
        public ItemClickedEventArgs(ListBarItem item) { Item = item; }
        public ListBarItem Item { get; }
    }

    public class ListBarItem
    {
        public string Caption { get; set; }
        public Image Image { get; set; }
        public string Key { get; set; }
        public object Tag { get; set; }
        public string ToolTipText { get; set; }
    }

    public class ListBarItemCollection : Collection<ListBarItem>
    {
        public void AddRange(ListBarItem[] items) { foreach (var i in items) Add(i); }
    }

    public class ListBarGroup
    {
        public string Caption { get; set; }
        public string Key { get; set; }
        public string ToolTipText { get; set; }
        public ListBarGroupView View { get; set; }
        public ListBarItemCollection Items { get; } = new ListBarItemCollection();
    }

    public class ListBarGroupCollection : Collection<ListBarGroup>
    {
        readonly ListBar owner;
        internal ListBarGroupCollection(ListBar owner) { this.owner = owner; }
        public void AddRange(ListBarGroup[] groups) { foreach (var g in groups) Items.Add(g); owner.Rebuild(); }
        protected override void InsertItem(int index, ListBarGroup item) { base.InsertItem(index, item); owner.Rebuild(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); owner.Rebuild(); }
        protected override void ClearItems() { base.ClearItems(); owner.Rebuild(); }
    }

    /// <summary>Group captions stacked as buttons; the open group lists its items, and clicking one raises ItemClicked.</summary>
    public class ListBar : Panel, ISupportInitialize
    {
        const int HeaderHeight = 24;
        readonly Panel itemsPanel = new Panel { AutoScroll = true, BackColor = SystemColors.ControlDark };
        ListBarGroup open;

        public ListBar() { Groups = new ListBarGroupCollection(this); }

        public event EventHandler<ItemClickedEventArgs> ItemClicked;

        public ListBarGroupCollection Groups { get; }
        public bool SelectOnMouseDown { get; set; }
        public ToolTip ToolTip { get; set; }

        public void BeginInit() { }
        public void EndInit() => Rebuild();

        internal void Rebuild()
        {
            if (open == null || !Groups.Contains(open)) open = Groups.Count > 0 ? Groups[0] : null;
            Controls.Clear();
            foreach (var g in Groups)
            {
                var header = new Button { Text = g.Caption, Tag = g, FlatStyle = FlatStyle.Flat };
                header.Click += (s, e) => { open = g; Rebuild(); };
                Controls.Add(header);
            }
            itemsPanel.Controls.Clear();
            if (open != null)
            {
                int y = 8;
                foreach (var item in open.Items)
                {
                    var b = new Button { Text = item.Caption, Image = item.Image, TextImageRelation = TextImageRelation.ImageAboveText, FlatStyle = FlatStyle.Flat, ForeColor = Color.White, Height = 64, Top = y, Left = 4, Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right };
                    b.FlatAppearance.BorderSize = 0;
                    b.Click += (s, e) => ItemClicked?.Invoke(this, new ItemClickedEventArgs(item));
                    itemsPanel.Controls.Add(b);
                    y += b.Height + 4;
                }
            }
            Controls.Add(itemsPanel);
            PerformLayout();
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            int y = 0, itemsHeight = Math.Max(0, Height - Groups.Count * HeaderHeight);
            foreach (Control c in Controls)
            {
                if (c == itemsPanel) continue;
                c.Bounds = new Rectangle(0, y, Width, HeaderHeight);
                y += HeaderHeight;
                if (c.Tag == open) { itemsPanel.Bounds = new Rectangle(0, y, Width, itemsHeight); y += itemsHeight; }
            }
            foreach (Control b in itemsPanel.Controls) b.Width = itemsPanel.ClientSize.Width - 8;
        }
    }
}
