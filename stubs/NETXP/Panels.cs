// Stand-in for NETXP.Controls.TaskPane (XPTaskPane, XPTaskPaneGroup, XPLink), NETXP.Controls RealPanel and AutoTextBox, and NETXP.Components.Extenders.MenuImageExtender.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace NETXP.Controls.TaskPane
{
    /// <summary>The scrolling background that holds task groups.</summary>
    public class XPTaskPane : Panel
    {
        public XPTaskPane() { BackColor = Color.FromArgb(214, 223, 247); }
    }

    /// <summary>A task group: a captioned box (caption and image drawn in the top padding) holding links.</summary>
    public class XPTaskPaneGroup : Panel
    {
        Image image;
        bool stacking;
        public XPTaskPaneGroup() { BackColor = Color.FromArgb(239, 243, 255); SetStyle(ControlStyles.ResizeRedraw, true); }

        /// <summary>Mono stacks a child's window where it was when the window was shown: at each layout the group stacks
        /// its children again in their order, the first on top as in WinForms.</summary>
        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            if (stacking) return;
            stacking = true;
            var children = new Control[Controls.Count];
            Controls.CopyTo(children, 0);
            foreach (var c in children) c.SendToBack();
            stacking = false;
        }

        public Image Image { get => image; set { image = value; Invalidate(); } }
        public bool SpecialTasks { get; set; }

        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); Invalidate(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var header = new Rectangle(0, 0, Width, Math.Max(Padding.Top - 4, 20));
            using (var b = new SolidBrush(SpecialTasks ? Color.FromArgb(33, 93, 198) : Color.FromArgb(198, 211, 247)))
                e.Graphics.FillRectangle(b, header);
            int x = 4;
            if (image != null) { e.Graphics.DrawImage(image, x, (header.Height - Math.Min(image.Height, header.Height)) / 2, Math.Min(image.Width, header.Height), Math.Min(image.Height, header.Height)); x += header.Height + 2; }
            using (var f = new Font(Font, FontStyle.Bold))
                TextRenderer.DrawText(e.Graphics, Text, f, new Rectangle(x, 0, Width - x, header.Height), SpecialTasks ? Color.White : Color.FromArgb(33, 93, 198), TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
        }
    }

    /// <summary>A link: a label that raises Click, underlined in HotForeColor while the mouse is over it; its Image is drawn at its left, before the text.</summary>
    public class XPLink : Label
    {
        Color normal;
        Image image;
        public XPLink() { Cursor = Cursors.Hand; Padding = new Padding(20, 0, 0, 0); }

        public Color HotForeColor { get; set; } = SystemColors.HotTrack;

        public new Image Image { get => image; set { image = value; Invalidate(); } }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (image != null) e.Graphics.DrawImage(image, 0, (Height - image.Height) / 2);
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            normal = ForeColor;
            ForeColor = HotForeColor;
            Font = new Font(Font, Font.Style | FontStyle.Underline);
            base.OnMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            ForeColor = normal;
            Font = new Font(Font, Font.Style & ~FontStyle.Underline);
            base.OnMouseLeave(e);
        }
    }
}

namespace NETXP.Controls
{
    public class RealPanel : Panel { }

    /// <summary>A text box with a drop-down list of earlier entries.</summary>
    public class AutoTextBox : ComboBox { }
}

namespace NETXP.Components.Extenders
{
    /// <summary>Measures and draws the owner-drawn menu items it keeps an image for: the image in a margin, then the text ("-" is a separator).</summary>
    public class MenuImageExtender : Component
    {
        readonly Dictionary<MenuItem, Image> images = new Dictionary<MenuItem, Image>();

        public MenuImageExtender() { }
        public MenuImageExtender(IContainer container) : this() { container?.Add(this); }

        public void SetImage(MenuItem item, Image image)
        {
            if (!images.ContainsKey(item)) { item.MeasureItem += MeasureItem; item.DrawItem += DrawItem; }
            images[item] = image;
        }

        void MeasureItem(object sender, MeasureItemEventArgs e)
        {
            var item = (MenuItem)sender;
            e.ItemHeight = item.Text == "-" ? 7 : Math.Max(22, SystemInformation.MenuFont.Height + 6);
            e.ItemWidth = 24 + TextRenderer.MeasureText(item.Text, SystemInformation.MenuFont).Width + 16;
        }

        void DrawItem(object sender, DrawItemEventArgs e)
        {
            var item = (MenuItem)sender;
            var r = e.Bounds;
            bool hot = (e.State & DrawItemState.Selected) != 0 && item.Enabled;
            e.Graphics.FillRectangle(hot ? SystemBrushes.Highlight : SystemBrushes.Menu, r);
            if (item.Text == "-") { e.Graphics.DrawLine(SystemPens.ControlDark, r.Left + 24, r.Top + r.Height / 2, r.Right - 2, r.Top + r.Height / 2); return; }
            if (images[item] != null) e.Graphics.DrawImage(images[item], r.Left + 3, r.Top + (r.Height - 16) / 2, 16, 16);
            TextRenderer.DrawText(e.Graphics, item.Text, SystemInformation.MenuFont, new Rectangle(r.Left + 24, r.Top, r.Width - 24, r.Height), hot ? SystemColors.HighlightText : item.Enabled ? SystemColors.MenuText : SystemColors.GrayText, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
        }
    }
}
