// Stand-in for NETXP.Controls.Bars CommandBar, CommandBarDock, CommandBarManager and StatusBar (menu bar and toolbars on ToolStrip).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace NETXP.Controls.Bars
{
    public enum CommandBarStyle { ToolBar, Menu }

    public class CommandBarMargins
    {
        public int Left, Top, Right, Bottom;
    }

    /// <summary>A toolbar, or the menu bar when Style is Menu; its items are drawn once initialisation ends.</summary>
    public class CommandBar : ToolStrip, ISupportInitialize, IItemOwner
    {
        bool initializing, showGripper = true;
        CommandBarStyle style;

        public CommandBar()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            AutoSize = false;
            Items = new CommandBarItemCollection(this);
        }

        public new CommandBarItemCollection Items { get; }
        public CommandBarMargins Margins { get; } = new CommandBarMargins();
        public CommandBarStyle Style { get => style; set { style = value; GripStyle = value == CommandBarStyle.Menu || !showGripper ? ToolStripGripStyle.Hidden : ToolStripGripStyle.Visible; Rebuild(); } }
        public bool ShowGripper { get => showGripper; set { showGripper = value; Style = style; } }
        public bool FullRow { get; set; }
        public int ID { get; set; }
        public int RowNumber { get; set; }
        public int Position { get; set; }
        public string CustomizeText { get; set; }
        public bool EnableCustomize { get; set; }
        public bool AllowClose { get; set; } = true;
        public bool AllowTearOff { get; set; } = true;
        public bool RightAlignChevronMenu { get; set; }
        internal bool Shown { get; private set; } = true;

        protected override void SetVisibleCore(bool value) { Shown = value; base.SetVisibleCore(value); }

        /// <summary>Shows a bar that was hidden.</summary>
        public void ShowBar()
        {
            Visible = true;
            Parent?.PerformLayout();
        }

        public void BeginInit() => initializing = true;
        public void EndInit() { initializing = false; Rebuild(); }

        public void Rebuild()
        {
            if (initializing) return;
            SuspendLayout();
            Items.Fill(base.Items, style == CommandBarStyle.Menu);
            ResumeLayout(true);
        }
    }

    /// <summary>The strip along one edge of the form holding command bars in rows (RowNumber, then left to right).</summary>
    public class CommandBarDock : Panel
    {
        readonly Dictionary<Control, int> order = new Dictionary<Control, int>(); // left to right as the Designer placed them
        public CommandBarDock() { Dock = DockStyle.Top; }

        public CommandBarManager Manager { get; set; }

        protected override void OnControlAdded(ControlEventArgs e) { base.OnControlAdded(e); e.Control.VisibleChanged += (s, a) => PerformLayout(); }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            bool side = Dock == DockStyle.Left || Dock == DockStyle.Right;
            int room = side ? int.MaxValue : Width, y = 0, widest = 0;
            foreach (Control c in Controls) if (!order.ContainsKey(c)) order[c] = c.Left;
            foreach (var row in Controls.Cast<Control>().Where(c => c is CommandBar b ? b.Shown : c.Visible)
                         .GroupBy(c => (c as CommandBar)?.RowNumber ?? 0).OrderBy(g => g.Key))
            {
                int x = 0, h = 0;
                foreach (var c in row.OrderBy(c => order[c]))
                {
                    var size = c.PreferredSize;
                    if (c is CommandBar b && b.FullRow && !side) size.Width = Width;
                    if (x > 0 && x + size.Width > room) { y += h; x = 0; h = 0; }
                    size.Width = Math.Max(Math.Min(size.Width, room - x), 24);
                    c.Bounds = new Rectangle(new Point(x, y), size);
                    x += size.Width;
                    h = Math.Max(h, size.Height);
                    widest = Math.Max(widest, x);
                }
                y += h;
            }
            if (side) Width = widest; else Height = y;
        }
    }

    /// <summary>Ties the docks to the form and raises LoadedLayout once the form has loaded.</summary>
    public class CommandBarManager : Component
    {
        Form form;
        public event EventHandler LoadedLayout;

        public Form Form
        {
            get => form;
            set
            {
                if (form != null) form.Load -= FormLoad;
                form = value;
                if (form != null) form.Load += FormLoad;
            }
        }
        public CommandBarDock TopDock { get; set; }
        public CommandBarDock BottomDock { get; set; }
        public CommandBarDock LeftDock { get; set; }
        public CommandBarDock RightDock { get; set; }
        public bool AutomaticStatePersistence { get; set; }

        void FormLoad(object sender, EventArgs e) => LoadedLayout?.Invoke(this, EventArgs.Empty);

        protected override void Dispose(bool disposing)
        {
            if (disposing) Form = null;
            base.Dispose(disposing);
        }
    }

    /// <summary>The WinForms status bar; owner-drawn panels are drawn here with their text.</summary>
    public class StatusBar : System.Windows.Forms.StatusBar
    {
        protected override void OnDrawItem(StatusBarDrawItemEventArgs e)
        {
            base.OnDrawItem(e);
            var p = e.Panel;
            var align = p.Alignment == HorizontalAlignment.Center ? StringAlignment.Center : p.Alignment == HorizontalAlignment.Right ? StringAlignment.Far : StringAlignment.Near;
            using (var f = new StringFormat { Alignment = align, LineAlignment = StringAlignment.Center, FormatFlags = StringFormatFlags.NoWrap })
            using (var b = new SolidBrush(ForeColor))
                e.Graphics.DrawString(p.Text, Font, b, e.Bounds, f);
        }
    }
}
