// Stand-in for NETXP.Controls.Bars command bar items (button, separator, combo, label, control items) shown as ToolStrip items.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace NETXP.Controls.Bars
{
    public enum ButtonItemStyle { Normal, MenuPopup }

    public class CommandBarItemChangedEventArgs : EventArgs { }

    internal interface IItemOwner { void Rebuild(); }

    /// <summary>Items of a bar or of a popup button; every change rebuilds what the owner shows.</summary>
    public class CommandBarItemCollection : Collection<CommandBarItem>
    {
        readonly IItemOwner owner;
        internal CommandBarItemCollection(IItemOwner owner) { this.owner = owner; }
        public void AddRange(CommandBarItem[] items) { foreach (var i in items) Items.Add(i); owner.Rebuild(); }
        protected override void InsertItem(int index, CommandBarItem item) { base.InsertItem(index, item); owner.Rebuild(); }
        protected override void SetItem(int index, CommandBarItem item) { base.SetItem(index, item); owner.Rebuild(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); owner.Rebuild(); }
        protected override void ClearItems() { base.ClearItems(); owner.Rebuild(); }

        internal void Fill(ToolStripItemCollection target, bool inMenu)
        {
            target.Clear();
            foreach (var i in this) target.Add(i.GetView(inMenu));
        }
    }

    /// <summary>An entry of a command bar; it draws through one ToolStripItem made for the bar or menu that holds it.</summary>
    [DesignTimeVisible(false), ToolboxItem(false)]
    public abstract class CommandBarItem : Component
    {
        string text; Image image; bool visible = true, enabled = true;
        ToolStripItem view; bool viewInMenu;

        public event EventHandler Click;
        public event EventHandler<CommandBarItemChangedEventArgs> Changed;

        public string Text { get => text; set { text = value; OnChanged(); } }
        public Image Image { get => image; set { image = value; OnChanged(); } }
        public bool Visible { get => visible; set { visible = value; OnChanged(); } }
        public bool Enabled { get => enabled; set { enabled = value; OnChanged(); } }
        public object Tag { get; set; }

        public void PerformClick() => OnClick(EventArgs.Empty);
        protected virtual void OnClick(EventArgs e) => Click?.Invoke(this, e);

        protected void OnChanged()
        {
            if (view != null) UpdateView(view);
            Changed?.Invoke(this, new CommandBarItemChangedEventArgs());
        }

        internal ToolStripItem GetView(bool inMenu)
        {
            if (view == null || viewInMenu != inMenu || !ViewFits(view))
            {
                if (view != null && view.Owner != null) view.Owner.Items.Remove(view);
                view = CreateView(inMenu);
                viewInMenu = inMenu;
                if (!(view is ToolStripControlHost)) view.Click += (s, e) => OnClick(EventArgs.Empty); // a combo clicks on a pick
            }
            UpdateView(view);
            return view;
        }

        internal ToolStripItem View => view;
        internal virtual bool ViewFits(ToolStripItem v) => true;
        protected abstract ToolStripItem CreateView(bool inMenu);

        protected virtual void UpdateView(ToolStripItem v)
        {
            v.Text = text;
            v.Image = image;
            v.Available = visible;
            v.Enabled = enabled;
        }
    }

    public class CommandBarButtonItem : CommandBarItem, IItemOwner
    {
        bool isChecked, showText; Shortcut shortcut;
        public CommandBarButtonItem() { Items = new CommandBarItemCollection(this); }

        public CommandBarItemCollection Items { get; }
        public bool Checked { get => isChecked; set { isChecked = value; OnChanged(); } }
        public bool ShowText { get => showText; set { showText = value; OnChanged(); } }
        public Shortcut Shortcut { get => shortcut; set { shortcut = value; OnChanged(); } }
        public ButtonItemStyle Style { get; set; }
        public bool Infrequent { get; set; }

        bool IsPopup => Items.Count > 0 || Style == ButtonItemStyle.MenuPopup;

        internal override bool ViewFits(ToolStripItem v) => v is ToolStripMenuItem || (v is ToolStripDropDownButton) == IsPopup;

        protected override ToolStripItem CreateView(bool inMenu)
        {
            if (inMenu) return new ToolStripMenuItem();
            return IsPopup ? new ToolStripDropDownButton() : (ToolStripItem)new ToolStripButton();
        }

        protected override void UpdateView(ToolStripItem v)
        {
            base.UpdateView(v);
            if (v is ToolStripMenuItem m) { m.Checked = isChecked; m.ShortcutKeys = ToolStripManager.IsValidShortcut((Keys)shortcut) ? (Keys)shortcut : Keys.None; }
            else
            {
                if (v is ToolStripButton b) b.Checked = isChecked;
                v.DisplayStyle = Image == null || showText ? ToolStripItemDisplayStyle.ImageAndText : ToolStripItemDisplayStyle.Image;
                v.ToolTipText = Text;
            }
            if (v is ToolStripDropDownItem d) Items.Fill(d.DropDownItems, true);
        }

        void IItemOwner.Rebuild()
        {
            var v = View;
            if (v == null) return;
            if (ViewFits(v)) UpdateView(v);
            else if (v.Owner is IItemOwner o) o.Rebuild();
        }
    }

    public class CommandBarSeparatorItem : CommandBarItem
    {
        protected override ToolStripItem CreateView(bool inMenu) => new ToolStripSeparator();
    }

    public class CommandBarLabelItem : CommandBarItem
    {
        protected override ToolStripItem CreateView(bool inMenu) => new ToolStripLabel();
    }

    /// <summary>A combo box in a bar; Click is raised when the user picks an entry.</summary>
    public class CommandBarComboItem : CommandBarItem
    {
        readonly ToolStripComboBox combo = new ToolStripComboBox();
        public CommandBarComboItem()
        {
            GC.SuppressFinalize(combo); // Mono's host finalizer disposes the hosted control off the UI thread
            combo.ComboBox.SelectionChangeCommitted += (s, e) => OnClick(EventArgs.Empty);
        }

        public ComboBox.ObjectCollection Items => combo.Items;
        public string ComboText { get => combo.Text; set => combo.Text = value; }
        public int Width { get => combo.Width; set => combo.Width = value; }

        protected override ToolStripItem CreateView(bool inMenu) => combo;
        protected override void UpdateView(ToolStripItem v)
        {
            v.Available = Visible;
            v.Enabled = Enabled;
            v.ToolTipText = Text;
        }
    }

    /// <summary>Hosts any control in a bar.</summary>
    public class CommandBarControlItem : CommandBarItem
    {
        Control control; int width = 100;
        public Control Control { get => control; set { control = value; OnChanged(); if (View?.Owner is IItemOwner o) o.Rebuild(); } }
        public int Width { get => width; set { width = value; OnChanged(); } }

        internal override bool ViewFits(ToolStripItem v) => v is ToolStripControlHost h ? h.Control == control : control == null;
        protected override ToolStripItem CreateView(bool inMenu)
        {
            if (control == null) return new ToolStripLabel();
            var host = new ToolStripControlHost(control);
            GC.SuppressFinalize(host); // as for the combo item
            return host;
        }
        protected override void UpdateView(ToolStripItem v)
        {
            v.Available = Visible;
            v.Enabled = Enabled;
            if (v is ToolStripControlHost) { v.AutoSize = false; v.Width = width; }
        }
    }
}
