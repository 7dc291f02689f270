// Stand-in for ActiproSoftware.SyntaxEditor's IntelliPrompt popups (info tip, member list) and its icon resources.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Net;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace ActiproSoftware.SyntaxEditor
{
    public class IntelliPrompt
    {
        internal IntelliPrompt(SyntaxEditor editor)
        {
            InfoTip = new InfoTip(editor);
            MemberList = new MemberList(editor);
        }

        public InfoTip InfoTip { get; }
        public MemberList MemberList { get; }
    }

    internal static class PopupPlace
    {
        /// <summary>The client point just below the character at the offset.</summary>
        public static Point Below(SyntaxEditor editor, int offset)
        {
            offset = Math.Max(0, Math.Min(offset, editor.TextLength));
            var p = editor.GetPositionFromCharIndex(offset);
            return new Point(Math.Max(0, p.X), Math.Max(0, p.Y) + editor.Font.Height + 2);
        }
    }

    /// <summary>A tip shown as a plain tooltip; its Info lines may hold simple HTML markup.</summary>
    public class InfoTip
    {
        private readonly SyntaxEditor editor;
        private ToolTip tip;

        internal InfoTip(SyntaxEditor editor) { this.editor = editor; }

        public List<string> Info { get; } = new List<string>();
        public bool Visible { get; private set; }

        public void Show(int offset)
        {
            // The markup is stripped to plain text, so bold, italics and colours are lost, where
            // the real info tip draws that formatting.
            string text = Regex.Replace(string.Join("\n", Info), @"<br\s*/?>", "\n", RegexOptions.IgnoreCase);
            text = WebUtility.HtmlDecode(Regex.Replace(text, "<[^>]*>", ""));
            if (tip == null) tip = new ToolTip();
            if (editor.IsHandleCreated) tip.Show(text, editor, PopupPlace.Below(editor, offset));
            Visible = true;
        }

        public void Hide()
        {
            if (tip != null && editor.IsHandleCreated) tip.Hide(editor);
            Visible = false;
        }
    }

    public class IntelliPromptMemberListItem
    {
        public IntelliPromptMemberListItem(string text, int imageIndex, string description)
        {
            Text = text;
            ImageIndex = imageIndex;
            Description = description;
        }

        public string Text { get; }
        public int ImageIndex { get; }
        public string Description { get; }
        public override string ToString() => Text;
    }

    /// <summary>A list of entries shown under the caret; Enter or a double-click inserts the chosen entry.</summary>
    public class MemberList
    {
        private readonly SyntaxEditor editor;
        private ListBox box;

        internal MemberList(SyntaxEditor editor) { this.editor = editor; }

        public ImageList ImageList { get; set; }
        public List<IntelliPromptMemberListItem> Items { get; } = new List<IntelliPromptMemberListItem>();
        public bool Visible => box != null && box.Visible;

        public void Clear() => Items.Clear();

        public void Add(IntelliPromptMemberListItem item) => Items.Add(item);

        public void Show()
        {
            if (box == null)
            {
                box = new ListBox { Width = 200, Height = 120, Visible = false };
                box.DoubleClick += (s, e) => Choose();
                box.KeyDown += (s, e) =>
                {
                    if (e.KeyCode == Keys.Enter) { Choose(); e.Handled = true; }
                    else if (e.KeyCode == Keys.Escape) { Hide(); editor.Focus(); e.Handled = true; }
                };
                box.Leave += (s, e) => Hide();
                editor.Controls.Add(box);
            }
            box.Items.Clear();
            // Items appear by their text alone: neither ImageIndex with the ImageList nor
            // Description is shown, unlike the real member list, which draws an icon beside each
            // item and shows its description in a tip.
            box.Items.AddRange(Items.ToArray());
            if (box.Items.Count > 0) box.SelectedIndex = 0;
            box.Location = PopupPlace.Below(editor, editor.Caret.Offset);
            box.Visible = true;
            box.BringToFront();
            box.Focus();
        }

        /// <summary>Inserts the selected entry at the caret and closes the list.</summary>
        public void Choose()
        {
            var item = box?.SelectedItem as IntelliPromptMemberListItem;
            Hide();
            editor.Focus();
            if (item != null) editor.SelectedText = item.Text;
        }

        public void Hide()
        {
            if (box != null) box.Visible = false;
        }
    }
}

namespace ActiproSoftware.Products.SyntaxEditor
{
    /// <summary>The member-list icons: blank placeholders.</summary>
    public static class IconResource
    {
        private static Image Blank() => new Bitmap(16, 16);
        public static Image Patterns_Class { get; } = Blank();
        public static Image Patterns_CrystalTree { get; } = Blank();
        public static Image Math { get; } = Blank();
    }
}
