// Stands in for Compona.Windows.Forms' explorer bar: a scrolling panel of captioned boxes holding link items.
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Compona.Windows.Forms
{
    public class ExplorerBarControl : Panel { }
}

namespace Compona.Windows.Forms.ExplorerBar
{
    // Its Text is the caption, drawn in the space that DockPadding.Top leaves above the items.
    public class ExplorerBarBox : Panel
    {
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var caption = new Rectangle(0, 0, Width, DockPadding.Top > 0 ? DockPadding.Top - 8 : 24);
            if (caption.Width <= 0 || caption.Height <= 0) return;
            using (var fill = new LinearGradientBrush(caption, CaptionStartColor, CaptionEndColor, LinearGradientMode.Horizontal))
                e.Graphics.FillRectangle(fill, caption);
            using (var bold = new Font(Font, FontStyle.Bold))
                TextRenderer.DrawText(e.Graphics, Text, bold, Rectangle.Inflate(caption, -8, 0), ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
        }

        // Designer only.
        public Color BorderColor { get; set; }
        public Color CaptionStartColor { get; set; } = Color.White;
        public Color CaptionEndColor { get; set; } = Color.White;
        public bool Expanded { get; set; } = true;
        public int FoldingSpeed { get; set; }
        public Color HoverForeColor { get; set; }
        public Image ExpanderCollapseImage { get; set; }
        public Image ExpanderExpandImage { get; set; }
        public Image ExpanderHoverCollapseImage { get; set; }
        public Image ExpanderHoverExpandImage { get; set; }
        public Bitmap TopLeftMask { get; set; }
        public Bitmap TopRightMask { get; set; }
    }

    // A link with its Image drawn at its left, before the text. The item draws its text itself: Mono's LinkLabel
    // cuts the first characters off a text that Padding moves right.
    public class ExplorerBarBoxItem : LinkLabel
    {
        private Image image;

        public ExplorerBarBoxItem()
        {
            TextAlign = ContentAlignment.MiddleLeft;
            Padding = new Padding(20, 0, 0, 0);
        }

        public new Image Image
        {
            get => image;
            set { image = value; Invalidate(); }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            OnPaintBackground(e);
            if (image != null) e.Graphics.DrawImage(image, 0, (Height - image.Height) / 2);
            using (var underlined = new Font(Font, FontStyle.Underline))
                TextRenderer.DrawText(e.Graphics, Text, underlined, new Rectangle(Padding.Left, 0, Width - Padding.Left, Height), LinkColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
        }
    }
}
