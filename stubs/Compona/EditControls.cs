// Stands in for Compona.Windows.Forms' edit controls (text, integer, combo and list boxes, panel) on the WinForms ones.
using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using ControlStyle = Compona.Drawing.ControlPaint.ControlStyle;
using DropDownStyle = Compona.Windows.Forms.ComboBox.DropDownStyle;
using TextFormat = Compona.Windows.Forms.MaskedTextBox.TextFormat;

namespace Compona.Windows.Forms
{
    public class TextEditControl : TextBox
    {
        // Designer only.
        public Color BorderColor { get; set; }
        public new BorderStyle BorderStyle { get; set; }
        public Color ButtonColor { get; set; }
        public bool CustomBorder { get; set; }
        public ImageAlign ImageAlign { get; set; }
        public ControlStyle Style { get; set; }
        public bool TextAreaEnabled { get; set; } = true;
    }

    // A whole number between MinValue and MaxValue, typed as Text or set as Value.
    public class IntegerEditControl : TextEditControl
    {
        public long MinValue { get; set; } = long.MinValue;
        public long MaxValue { get; set; } = long.MaxValue;

        public long Value
        {
            get
            {
                long.TryParse(Text, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, out long value);
                return Math.Max(MinValue, Math.Min(MaxValue, value));
            }
            set => Text = Math.Max(MinValue, Math.Min(MaxValue, value)).ToString(CultureInfo.InvariantCulture);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (!char.IsControl(e.KeyChar) && !char.IsDigit(e.KeyChar) && !(e.KeyChar == '-' && MinValue < 0)) e.Handled = true;
            base.OnKeyPress(e);
        }

        protected override void OnLeave(EventArgs e)
        {
            if (Text != "") Value = Value;
            base.OnLeave(e);
        }

        // Designer only.
        public bool AllowNull { get; set; }
        public FormatMode FormatMode { get; set; }
        public int GroupSize { get; set; }
        public char GroupSymbol { get; set; }
        public long Increment { get; set; } = 1;
        public Color NegativeForeColor { get; set; }
        public NegativeMode NegativeMode { get; set; }
        public string NullString { get; set; }
        public bool ShowSpinButton { get; set; }
        public string ValuePostfix { get; set; }
        public string ValuePrefix { get; set; }
    }

    // Its Text is free text kept apart from the Items; DropDownList only stops typing into it.
    public class ComboBoxControl : System.Windows.Forms.ComboBox
    {
        public new DropDownStyle DropDownStyle { get; set; }
        public bool ReadOnly { get; set; }

        public int MaxItems
        {
            get => MaxDropDownItems;
            set => MaxDropDownItems = value;
        }

        // As on Windows, the height of the rows is the font's unless they are owner-drawn: Mono draws rows lower than
        // the font blank.
        public new int ItemHeight
        {
            get => base.ItemHeight;
            set { if (DrawMode != DrawMode.Normal) base.ItemHeight = value; }
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (ReadOnly || DropDownStyle == DropDownStyle.DropDownList) e.Handled = true;
            base.OnKeyPress(e);
        }

        // An item chosen from the list puts its text in before the change is raised, as on Windows; Mono leaves the
        // text alone when the item chosen is the one already selected.
        protected override void OnSelectionChangeCommitted(EventArgs e)
        {
            if (SelectedIndex >= 0) Text = GetItemText(SelectedItem);
            base.OnSelectionChangeCommitted(e);
        }

        // Designer only.
        public bool AllowNull { get; set; }
        public char BlankChar { get; set; }
        public Color BorderColor { get; set; }
        public BorderStyle BorderStyle { get; set; }
        public Color ButtonColor { get; set; }
        public TextFormat ClipMode { get; set; }
        public bool CustomBorder { get; set; }
        public ImageAlign ImageAlign { get; set; }
        public ImageList ImageList { get; set; }
        public string ImageMember { get; set; }
        public string Mask { get; set; }
        public bool Multiline { get; set; }
        public string NullString { get; set; }
        public ControlStyle Style { get; set; }
        public HorizontalAlignment TextAlign { get; set; }
        public bool TextAreaEnabled { get; set; } = true;
    }

    public class ListBoxControl : ListBox
    {
        // The Designer sets DrawMode to OwnerDrawFixed: the control draws its items itself.
        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index >= 0 && e.Index < Items.Count)
                TextRenderer.DrawText(e.Graphics, GetItemText(Items[e.Index]), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
            e.DrawFocusRectangle();
            base.OnDrawItem(e);
        }

        // Designer only.
        public Color BorderColor { get; set; }
        public new BorderStyle BorderStyle { get; set; }
        public ImageList ImageList { get; set; }
        public ControlStyle Style { get; set; }
    }

    public class PanelControl : Panel
    {
        // Designer only.
        public Color BorderColor { get; set; }
        public new BorderStyle BorderStyle { get; set; }
    }
}
