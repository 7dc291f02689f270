// Stand-in for ActiproSoftware.SyntaxEditor's find/replace dialog (FindReplaceForm) and its FindReplaceOptions.
using System;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

namespace ActiproSoftware.SyntaxEditor
{
    /// <summary>What to find and how; one set is kept per editor and shared by its dialogs.</summary>
    public class FindReplaceOptions
    {
        /// <summary>
        /// Only the find and replace text and the case and whole-word settings are held here; the
        /// real FindReplaceOptions also has settings this stub lacks, such as searching upward,
        /// searching in the selection and wildcard or regular-expression search.
        /// </summary>
        public string FindText { get; set; } = "";
        public string ReplaceText { get; set; } = "";
        public bool MatchCase { get; set; }
        public bool MatchWholeWord { get; set; }
    }

    /// <summary>
    /// The dialog offers only Find Next, Replace, Replace All and Close, all searching forward with
    /// plain text; the real dialog also has controls for the search direction and the search type.
    /// </summary>
    public class FindReplaceForm : Form
    {
        private readonly SyntaxEditor editor;
        private readonly FindReplaceOptions options;
        private readonly TextBox findTextBox = new TextBox { Name = "findTextBox" };
        private readonly TextBox replaceTextBox = new TextBox { Name = "replaceTextBox" };
        private readonly CheckBox matchCaseCheckBox = new CheckBox { Name = "matchCaseCheckBox", Text = "Match &case" };
        private readonly CheckBox matchWholeWordCheckBox = new CheckBox { Name = "matchWholeWordCheckBox", Text = "Match &whole word" };
        private readonly Label statusLabel = new Label { Name = "statusLabel" };

        public FindReplaceForm(Form owner, SyntaxEditor editor, FindReplaceOptions options)
        {
            this.editor = editor;
            this.options = options ?? new FindReplaceOptions();
            Owner = owner;
            Text = "Find and Replace";
            FormBorderStyle = FormBorderStyle.FixedToolWindow;
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new Size(390, 140);
            ShowInTaskbar = false;

            Controls.Add(new Label { Text = "Find what:", Location = new Point(8, 12), AutoSize = true });
            Controls.Add(new Label { Text = "Replace with:", Location = new Point(8, 40), AutoSize = true });
            findTextBox.SetBounds(95, 8, 180, 20);
            replaceTextBox.SetBounds(95, 36, 180, 20);
            matchCaseCheckBox.SetBounds(8, 66, 140, 20);
            matchWholeWordCheckBox.SetBounds(150, 66, 140, 20);
            statusLabel.SetBounds(8, 112, 270, 20);
            findTextBox.Text = this.options.FindText;
            replaceTextBox.Text = this.options.ReplaceText;
            matchCaseCheckBox.Checked = this.options.MatchCase;
            matchWholeWordCheckBox.Checked = this.options.MatchWholeWord;
            Controls.AddRange(new Control[] { findTextBox, replaceTextBox, matchCaseCheckBox, matchWholeWordCheckBox, statusLabel });

            var findNext = AddButton("findNextButton", "&Find Next", 8, () => FindNext());
            AddButton("replaceButton", "&Replace", 36, Replace);
            AddButton("replaceAllButton", "Replace &All", 64, ReplaceAll);
            var close = AddButton("closeButton", "Close", 92, Close);
            AcceptButton = findNext;
            CancelButton = close;
        }

        private Button AddButton(string name, string text, int top, Action action)
        {
            var button = new Button { Name = name, Text = text };
            button.SetBounds(290, top, 90, 24);
            button.Click += (s, e) => action();
            Controls.Add(button);
            return button;
        }

        private void TakeOptions()
        {
            options.FindText = findTextBox.Text;
            options.ReplaceText = replaceTextBox.Text;
            options.MatchCase = matchCaseCheckBox.Checked;
            options.MatchWholeWord = matchWholeWordCheckBox.Checked;
        }

        /// <summary>The first match at or after the offset, or -1.</summary>
        private int IndexOfMatch(string text, int from)
        {
            string find = options.FindText;
            var comparison = options.MatchCase ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            for (int i = text.IndexOf(find, from, comparison); i >= 0; i = text.IndexOf(find, i + 1, comparison))
            {
                if (!options.MatchWholeWord) return i;
                bool before = i > 0 && Document.IsWordChar(text[i - 1]);
                bool after = i + find.Length < text.Length && Document.IsWordChar(text[i + find.Length]);
                if (!before && !after) return i;
            }
            return -1;
        }

        /// <summary>Selects the next match after the caret, going round to the start once.</summary>
        public bool FindNext()
        {
            TakeOptions();
            statusLabel.Text = "";
            if (options.FindText == "") return false;
            string text = editor.Document.Text;
            int caret = editor.Caret.Offset;
            int at = IndexOfMatch(text, Math.Min(caret, text.Length));
            if (at < 0) at = IndexOfMatch(text, 0);
            if (at < 0)
            {
                statusLabel.Text = "\"" + options.FindText + "\" was not found.";
                return false;
            }
            editor.SelectedView.Selection.SelectRange(at, options.FindText.Length);
            editor.ScrollToCaret();
            return true;
        }

        /// <summary>Replaces the selected match, then finds the next one.</summary>
        public void Replace()
        {
            TakeOptions();
            int start = editor.SelectionStart;
            if (options.FindText != "" && editor.SelectionLength == options.FindText.Length
                && IndexOfMatch(editor.Document.Text, start) == start)
                editor.SelectedView.SelectedText = options.ReplaceText;
            FindNext();
        }

        /// <summary>Replaces every match in the document as one edit.</summary>
        public void ReplaceAll()
        {
            TakeOptions();
            if (options.FindText == "") return;
            string text = editor.Document.Text;
            var result = new StringBuilder();
            int count = 0, from = 0;
            for (int at = IndexOfMatch(text, 0); at >= 0; at = IndexOfMatch(text, from))
            {
                result.Append(text, from, at - from).Append(options.ReplaceText);
                from = at + options.FindText.Length;
                count++;
            }
            if (count > 0) editor.Document.Text = result.Append(text, from, text.Length - from).ToString();
            statusLabel.Text = count + " occurrence(s) replaced.";
        }
    }
}
