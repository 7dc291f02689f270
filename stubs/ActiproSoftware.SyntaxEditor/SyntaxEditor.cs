// Stand-in for ActiproSoftware.SyntaxEditor's code editor control SyntaxEditor, built on a WinForms TextBox.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using System.Reflection;
using System.Windows.Forms;

namespace ActiproSoftware.SyntaxEditor
{
    public enum WordWrapType { None, Word, NonTextAndWhitespaceOrWordBoundary }
    public enum SyntaxEditorSplitType { None, Synchronized }
    public enum ScrollBarType { Default, VisualStudio }
    public enum PasteDragDropSource { Paste, DragDrop }

    /// <summary>
    /// These argument classes carry no data in this stub; the real ones describe the modification,
    /// the trigger or the view that raised the event.
    /// </summary>
    public class DocumentModificationEventArgs : EventArgs { }
    public class TriggerEventArgs : EventArgs { }
    public class EditorViewEventArgs : EventArgs { }

    public class SelectionEventArgs : EventArgs
    {
        public SelectionEventArgs(Position displayPosition) { DisplayPosition = displayPosition; }
        public Position DisplayPosition { get; }
        public int DisplayCharacterColumn => DisplayPosition.Character;
    }

    public class PasteDragDropEventArgs : EventArgs
    {
        public PasteDragDropEventArgs(PasteDragDropSource source, string text) { Source = source; Text = text; }
        public PasteDragDropSource Source { get; }
        /// <summary>The text to insert; a handler may change it.</summary>
        public string Text { get; set; }
    }

    /// <summary>A background fill; the editor applies the text area's colour to its BackColor.</summary>
    public class BackgroundFill
    {
        private readonly Action<Color> apply;
        private Color color;
        public BackgroundFill(Action<Color> apply = null) { this.apply = apply; }
        public Color Color { get => color; set { color = value; apply?.Invoke(value); } }
    }

    public class PrintSettings
    {
        public string DocumentTitle { get; set; } = "";
        public bool LineNumberMarginVisible { get; set; }
    }

    public class SyntaxEditor : TextBox
    {
        private Document document;
        private WordWrapType wordWrap = WordWrapType.None;
        private int lastSelStart = -1, lastSelLength = -1;
        private bool pendingTrigger;
        private static ImageList reflectionImageList;

        public SyntaxEditor()
        {
            Multiline = true;
            AcceptsReturn = true;
            AcceptsTab = true;
            HideSelection = false;
            MaxLength = int.MaxValue;
            base.WordWrap = false;
            ScrollBars = ScrollBars.Both;
            SelectedView = new EditorView(this);
            Caret = new Caret(this);
            IntelliPrompt = new IntelliPrompt(this);
            TextAreaBackgroundFill = new BackgroundFill(c => BackColor = c);
            Document = new Document();
        }

        public event EventHandler<DocumentModificationEventArgs> DocumentTextChanging;
        public event EventHandler<DocumentModificationEventArgs> DocumentTextChanged;
        public event EventHandler<SelectionEventArgs> SelectionChanged;
        public event EventHandler<TriggerEventArgs> Trigger;
        public event EventHandler<PasteDragDropEventArgs> PasteDragDrop;
        public event EventHandler<EditorViewEventArgs> ViewVerticalScroll;

        /// <summary>The document shown; its text is the control's text.</summary>
        public Document Document
        {
            get => document;
            set
            {
                if (document != null) document.Editor = null;
                document = value ?? new Document();
                string text = document.Text;
                document.Editor = this;
                if (base.Text != text) base.Text = text;
            }
        }

        public EditorView SelectedView { get; }
        public Caret Caret { get; }
        public IntelliPrompt IntelliPrompt { get; }
        public PrintSettings PrintSettings { get; } = new PrintSettings();

        /// <summary>The text of every Print call, in order (a printer is a device; this keeps what was sent).</summary>
        public List<string> PrintJobs { get; } = new List<string>();

        public static ImageList ReflectionImageList
        {
            get
            {
                if (reflectionImageList == null)
                {
                    // Only three blank 16-by-16 images are put in here, so any image index of 3 or
                    // more is outside this list, unlike the real reflection image list, which
                    // holds many distinct member icons.
                    reflectionImageList = new ImageList { ImageSize = new Size(16, 16) };
                    reflectionImageList.Images.Add(Products.SyntaxEditor.IconResource.Patterns_Class);
                    reflectionImageList.Images.Add(Products.SyntaxEditor.IconResource.Patterns_CrystalTree);
                    reflectionImageList.Images.Add(Products.SyntaxEditor.IconResource.Math);
                }
                return reflectionImageList;
            }
        }

        public new WordWrapType WordWrap
        {
            get => wordWrap;
            set
            {
                wordWrap = value;
                // Both wrapping kinds become the TextBox's single word-wrap flag, so Word and
                // NonTextAndWhitespaceOrWordBoundary wrap alike here, where the real control
                // breaks lines by different rules for each.
                base.WordWrap = value != WordWrapType.None;
                ScrollBars = base.WordWrap ? ScrollBars.Vertical : ScrollBars.Both;
            }
        }

        // Look and print settings, kept as set.
        public BackgroundFill TextAreaBackgroundFill { get; }
        public BackgroundFill LineNumberMarginBackgroundFill { get; } = new BackgroundFill();
        public BackgroundFill SelectionMarginBackgroundFill { get; } = new BackgroundFill();
        public Color LineNumberMarginBorderColor { get; set; }
        public Color LineNumberMarginForeColor { get; set; }
        public DashStyle LineNumberMarginBorderDashStyle { get; set; }
        public bool LineNumberMarginVisible { get; set; }
        public Color CurrentLineHighlightBorderColor { get; set; }
        public Color CurrentLineHighlightBackColor { get; set; }
        public bool CurrentLineHighlightingVisible { get; set; }
        public Color ContentDividerColor { get; set; }
        public DashStyle ContentDividerDashStyle { get; set; }
        public bool IndentationGuidesVisible { get; set; }
        public bool WhitespaceLineEndsVisible { get; set; }
        public bool WhitespaceSpacesVisible { get; set; }
        public bool WhitespaceTabsVisible { get; set; }
        public bool BracketHighlightingInclusive { get; set; }
        public bool BracketHighlightingVisible { get; set; }
        public bool DefaultContextMenuEnabled { get; set; } = true;
        public ScrollBarType ScrollBarType { get; set; }
        public SyntaxEditorSplitType SplitType { get; set; }
        public bool VerticalScrollBarHintEnabled { get; set; }
        public bool WordWrapGlyphVisible { get; set; }

        public void UpdateLayout() => PerformLayout();

        /// <summary>Sends the document to the printer: recorded in PrintJobs.</summary>
        public void Print(bool showDialog) => PrintJobs.Add(document.Text);

        /// <summary>Shows the document's text, paged, in a print preview window: the print preview
        /// dialog where a printer is installed, else the same pages drawn in a plain window.</summary>
        public void PrintPreview()
        {
            if (PrinterSettings.InstalledPrinters.Count > 0)
            {
                var pd = new PrintDocument { DocumentName = PrintSettings.DocumentTitle };
                int line = 0;
                pd.BeginPrint += (s, e) => line = 0;
                pd.PrintPage += (s, e) =>
                {
                    line = DrawPage(e.Graphics, e.MarginBounds, line);
                    e.HasMorePages = line < document.Lines.Count;
                };
                var dialog = new PrintPreviewDialog { Document = pd, Text = PrintSettings.DocumentTitle };
                dialog.FormClosed += (s, e) => { dialog.Dispose(); pd.Dispose(); };
                dialog.Show(FindForm());
                return;
            }
            // Pages of 850 x 1100 with margins of 100, as on a letter sheet at 100 per inch.
            var starts = new List<int>();
            using (var bitmap = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bitmap))
                for (int line = 0; starts.Count == 0 || line < document.Lines.Count; )
                {
                    starts.Add(line);
                    line = DrawPage(g, new Rectangle(100, 100, 650, 900), line);
                }
            var form = new Form { Text = "Print Preview - " + PrintSettings.DocumentTitle, Size = new Size(920, 700) };
            var view = new Panel { Dock = DockStyle.Fill, AutoScroll = true, BackColor = Color.Gray, AutoScrollMinSize = new Size(870, starts.Count * 1110 + 10) };
            view.Paint += (s, e) =>
            {
                for (int p = 0; p < starts.Count; p++)
                {
                    var page = new Rectangle(10 + view.AutoScrollPosition.X, 10 + p * 1110 + view.AutoScrollPosition.Y, 850, 1100);
                    if (!page.IntersectsWith(e.ClipRectangle)) continue;
                    e.Graphics.FillRectangle(Brushes.White, page);
                    DrawPage(e.Graphics, new Rectangle(page.X + 100, page.Y + 100, 650, 900), starts[p]);
                }
            };
            form.Controls.Add(view);
            form.Show(FindForm());
        }

        /// <summary>Draws the title and the lines from the given one that fit; returns the next line.</summary>
        private int DrawPage(Graphics g, Rectangle bounds, int line)
        {
            var lines = document.Lines;
            float h = Font.GetHeight(g), y = bounds.Top;
            g.DrawString(PrintSettings.DocumentTitle, Font, Brushes.Black, bounds.Left, y);
            y += 2 * h;
            for (int first = line; line < lines.Count && (line == first || y + h <= bounds.Bottom); line++, y += h)
            {
                string text = lines[line].Text.Replace("\t", "    ");
                if (PrintSettings.LineNumberMarginVisible) text = (line + 1).ToString().PadLeft(5) + "  " + text;
                g.DrawString(text, Font, Brushes.Black, bounds.Left, y);
            }
            return line;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            document.TextReplaced(base.Text);
            base.OnTextChanged(e);
            // DocumentTextChanging is raised here only after the text has already changed,
            // immediately before DocumentTextChanged, whereas the real control raises it before
            // the change is applied.
            DocumentTextChanging?.Invoke(this, new DocumentModificationEventArgs());
            DocumentTextChanged?.Invoke(this, new DocumentModificationEventArgs());
            if (pendingTrigger)
            {
                pendingTrigger = false;
                Trigger?.Invoke(this, new TriggerEventArgs());
            }
            CheckSelection();
        }

        /// <summary>Raises SelectionChanged when the selection or caret moved since the last check.</summary>
        internal void CheckSelection()
        {
            if (SelectionStart == lastSelStart && SelectionLength == lastSelLength) return;
            lastSelStart = SelectionStart;
            lastSelLength = SelectionLength;
            SelectionChanged?.Invoke(this, new SelectionEventArgs(Caret.Position));
        }

        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            switch (keyData)
            {
                case Keys.Control | Keys.Z: document.UndoRedo.Undo(); return true;
                case Keys.Control | Keys.Y: document.UndoRedo.Redo(); return true;
                case Keys.Control | Keys.V:
                case Keys.Shift | Keys.Insert:
                    if (Clipboard.ContainsText()) InsertPasted(Clipboard.GetText(), PasteDragDropSource.Paste);
                    return true;
            }
            return base.ProcessCmdKey(ref msg, keyData);
        }

        private void InsertPasted(string text, PasteDragDropSource source)
        {
            var args = new PasteDragDropEventArgs(source, text);
            PasteDragDrop?.Invoke(this, args);
            if (!string.IsNullOrEmpty(args.Text)) SelectedText = args.Text;
            CheckSelection();
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            pendingTrigger = false;
            base.OnKeyDown(e);
            // A handler that handles a key keeps the editor from also acting on it.
            if (e.Handled) e.SuppressKeyPress = true;
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            // Enter starts a new line with CR LF, as the program's files use.
            if (!e.Handled && !ReadOnly && e.KeyChar == '\r')
            {
                SelectedText = "\r\n";
                ScrollToCaret();
                e.Handled = true;
            }
            // Typing a character that ends a word (punctuation or a space) is a trigger.
            if (!e.Handled && !ReadOnly && e.KeyChar >= ' ' && !Document.IsWordChar(e.KeyChar)) pendingTrigger = true;
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            CheckSelection();
            base.OnKeyUp(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            CheckSelection();
            base.OnMouseUp(e);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            ViewVerticalScroll?.Invoke(this, new EditorViewEventArgs());
        }

        protected override void WndProc(ref Message m)
        {
            base.WndProc(ref m);
            if (m.Msg == 0x115) ViewVerticalScroll?.Invoke(this, new EditorViewEventArgs()); // WM_VSCROLL
            if (m.Msg == 0xF && document.Indicators.Count > 0) using (var g = CreateGraphics()) DrawIndicators(g); // WM_PAINT
        }

        /// <summary>Underlines each squiggle indicator's range with a wavy line of its colour, a piece on each text row.</summary>
        private void DrawIndicators(Graphics g)
        {
            string text = document.Text;
            // Mono's GetPositionFromCharIndex adds the view's scroll offset (its document's viewport_x and viewport_y)
            // where its drawing takes it away.
            object view = typeof(TextBoxBase).GetField("document", BindingFlags.NonPublic | BindingFlags.Instance)?.GetValue(this);
            var scroll = view == null ? Size.Empty : new Size(2 * (int)view.GetType().GetField("viewport_x", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(view),
                2 * (int)view.GetType().GetField("viewport_y", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(view));
            Func<int, Point> at = c => GetPositionFromCharIndex(c) - scroll;
            for (int i = 0; i < document.Indicators.Count; i++)
            {
                // Only squiggle indicators are drawn; any other SpanIndicator stays in the
                // collection but shows nothing on screen, while the real control draws every kind
                // of indicator.
                if (!(document.Indicators[i] is SquiggleLineIndicator s)) continue;
                int end = Math.Min(s.EndOffset, text.Length);
                using (var pen = new Pen(s.Color))
                    for (int c = s.StartOffset; c < end; )
                    {
                        Point start = at(c);
                        while (++c < end && at(c).Y == start.Y) { }
                        Point next = c < text.Length ? at(c) : Point.Empty;
                        int right = c < text.Length && next.Y == start.Y ? next.X
                            : at(c - 1).X + TextRenderer.MeasureText(g, text[c - 1].ToString(), Font, Size.Empty, TextFormatFlags.NoPadding).Width;
                        var wave = new List<Point>();
                        for (int x = start.X; x <= right; x += 2) wave.Add(new Point(x, start.Y + Font.Height - ((x - start.X) % 4 == 0 ? 3 : 1)));
                        if (wave.Count > 1) g.DrawLines(pen, wave.ToArray());
                    }
            }
        }

        protected override void OnDragDrop(DragEventArgs e)
        {
            if (e.Data != null && !e.Data.GetDataPresent(DataFormats.FileDrop) && e.Data.GetDataPresent(DataFormats.Text))
            {
                Select(GetCharIndexFromPosition(PointToClient(new Point(e.X, e.Y))), 0);
                InsertPasted((string)e.Data.GetData(DataFormats.Text), PasteDragDropSource.DragDrop);
                return;
            }
            base.OnDragDrop(e);
        }
    }
}
