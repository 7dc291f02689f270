// Stand-in for ActiproSoftware.SyntaxEditor's editor view, selection, caret and position.
namespace ActiproSoftware.SyntaxEditor
{
    /// <summary>A place in the document: zero-based line and character in that line.</summary>
    public class Position
    {
        public Position(int line, int character) { Line = line; Character = character; }
        public int Line { get; }
        public int Character { get; }
    }

    public class Caret
    {
        private readonly SyntaxEditor editor;
        internal Caret(SyntaxEditor editor) { this.editor = editor; }

        /// <summary>The caret stands at the end of the selection; setting it clears the selection.</summary>
        public int Offset
        {
            get => editor.SelectionStart + editor.SelectionLength;
            set => editor.SelectedView.Selection.SelectRange(value, 0);
        }

        public Position Position
        {
            get
            {
                var document = editor.Document;
                int offset = Offset, line = document.LineOf(offset);
                return new Position(line, offset - document.LineStarts()[line]);
            }
        }

        public int CharacterColumn => Position.Character;
    }

    public class Selection
    {
        private readonly SyntaxEditor editor;
        internal Selection(SyntaxEditor editor) { this.editor = editor; }

        /// <summary>Setting it moves the caret there with nothing selected.</summary>
        public int StartOffset
        {
            get => editor.SelectionStart;
            set => SelectRange(value, 0);
        }

        public int EndOffset => editor.SelectionStart + editor.SelectionLength;

        public void SelectRange(int startOffset, int length)
        {
            editor.Select(startOffset, length);
            editor.CheckSelection();
        }

        /// <summary>Selects the word at the caret (or the token there when it is no word).</summary>
        public void SelectWord()
        {
            var token = editor.SelectedView.CurrentWordToken();
            SelectRange(token.StartOffset, token.Length);
        }
    }

    public class EditorView
    {
        private readonly SyntaxEditor editor;

        internal EditorView(SyntaxEditor editor)
        {
            this.editor = editor;
            Selection = new Selection(editor);
        }

        public Selection Selection { get; }

        public string SelectedText
        {
            get => editor.SelectedText;
            set => editor.SelectedText = value ?? "";
        }

        public DocumentLine CurrentDocumentLine => editor.Document.Lines[editor.Caret.Position.Line];

        public string GetCurrentWordText()
        {
            var token = CurrentWordToken();
            return token.Key == "WordToken" ? editor.Document.GetTokenText(token) : "";
        }

        /// <summary>Puts the caret at a character of a zero-based line and scrolls to it.</summary>
        public void GoToLine(int line, int character)
        {
            var lines = editor.Document.Lines;
            var target = lines[System.Math.Max(0, System.Math.Min(line, lines.Count - 1))];
            Selection.SelectRange(target.StartOffset + System.Math.Min(character, target.Text.Length), 0);
            editor.ScrollToCaret();
        }

        /// <summary>The token at the caret, or the word that ends at the caret.</summary>
        internal Token CurrentWordToken()
        {
            var tokens = editor.Document.Tokens;
            int offset = editor.Caret.Offset, index = tokens.IndexOf(offset);
            var token = tokens[index];
            if (token.Key != "WordToken" && index > 0 && tokens[index - 1].Key == "WordToken" && tokens[index - 1].EndOffset == offset)
                token = tokens[index - 1];
            return token;
        }
    }
}
