// Stand-in for ActiproSoftware.SyntaxEditor's Document: text, lines, language, tokens, indicators and undo/redo.
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml;

namespace ActiproSoftware.SyntaxEditor
{
    public enum OutliningMode { None, Manual, Automatic }

    public class Outlining
    {
        public OutliningMode Mode { get; set; }
    }

    public class Document
    {
        private string text = "";
        private List<Token> tokens;
        private List<int> lineStarts;

        public Document()
        {
            Tokens = new TokenCollection(this);
            Lines = new DocumentLineCollection(this);
            Indicators = new IndicatorCollection(this);
            UndoRedo = new UndoRedoState(this);
        }

        internal SyntaxEditor Editor { get; set; }

        public bool LineModificationMarkingEnabled { get; set; }
        public Outlining Outlining { get; } = new Outlining();
        public TokenCollection Tokens { get; }
        public DocumentLineCollection Lines { get; }
        public IndicatorCollection Indicators { get; }
        public UndoRedoState UndoRedo { get; }

        /// <summary>The language that LoadLanguageFromXml loaded; "PlainText" until then.</summary>
        public SyntaxLanguage Language { get; private set; } = new SyntaxLanguage("PlainText");

        public string Text
        {
            get => text;
            set
            {
                value = value ?? "";
                if (Editor != null) { if (Editor.Text != value) Editor.Text = value; }
                else TextReplaced(value);
            }
        }

        /// <summary>Reads a file into the document; the loaded text starts a new undo history.</summary>
        public void LoadFile(string path)
        {
            string loaded = File.ReadAllText(path);
            Text = loaded;
            UndoRedo.Clear();
            if (Editor != null) { Editor.Select(0, 0); Editor.CheckSelection(); }
        }

        /// <summary>Loads a language definition: the Key attribute of the file's root element, e.g.
        /// &lt;SyntaxLanguage Key="HTML" /&gt;.</summary>
        public void LoadLanguageFromXml(string path, int encryptionKey)
        {
            var xml = new XmlDocument();
            using (var stream = File.OpenRead(path)) xml.Load(stream);
            // This stub ignores encryptionKey and reads only the root element's Key attribute,
            // unlike SyntaxEditor, which loads the definition's lexical states and patterns and
            // uses the key to decrypt encrypted definitions.
            string key = xml.DocumentElement.GetAttribute("Key");
            if (key == "") throw new XmlException("The language definition " + path + " has no Key attribute.");
            Language = new SyntaxLanguage(key);
            tokens = null;
        }

        public TokenStream GetTokenStream(int tokenIndex) => new TokenStream(GetTokens(), tokenIndex);

        public TextStream GetTextStream(int offset) => new TextStream(this, offset);

        public string GetTokenText(Token token)
        {
            if (token == null) return "";
            int start = Math.Min(token.StartOffset, text.Length);
            return text.Substring(start, Math.Min(token.Length, text.Length - start));
        }

        /// <summary>Takes the text the editor now holds: the change goes into the undo history.</summary>
        internal void TextReplaced(string now)
        {
            string old = text;
            if (old == now) return;
            int max = Math.Min(old.Length, now.Length), p = 0, s = 0;
            while (p < max && old[p] == now[p]) p++;
            while (s < max - p && old[old.Length - 1 - s] == now[now.Length - 1 - s]) s++;
            text = now;
            tokens = null;
            lineStarts = null;
            UndoRedo.Record(new TextEdit(p, old.Substring(p, old.Length - p - s), now.Substring(p, now.Length - p - s)));
            Indicators.TextReplaced(p, old.Length - p - s, now.Length - p - s);
        }

        internal static bool IsWordChar(char c) => char.IsLetterOrDigit(c) || c == '_';

        internal List<int> LineStarts()
        {
            if (lineStarts != null) return lineStarts;
            var starts = new List<int> { 0 };
            for (int i = 0; i < text.Length; i++)
            {
                if (text[i] == '\r' && i + 1 < text.Length && text[i + 1] == '\n') i++;
                if (text[i] == '\n' || text[i] == '\r') starts.Add(i + 1);
            }
            return lineStarts = starts;
        }

        internal int LineOf(int offset)
        {
            var starts = LineStarts();
            int i = starts.BinarySearch(offset);
            return i >= 0 ? i : ~i - 1;
        }

        /// <summary>The document's tokens: words, entities, runs of white space and single other
        /// characters, then an EndOfDocumentToken. Text inside markup tags has the lexical state
        /// "TagState", a CSS value (after ':' inside braces) "ValueState", all else "DefaultState".</summary>
        internal List<Token> GetTokens()
        {
            if (tokens != null) return tokens;
            var list = new List<Token>();
            var lang = Language;
            // This stub lexes with fixed rules, CSS rules when the language key starts with "CSS"
            // and markup-tag rules otherwise, unlike SyntaxEditor, whose tokens follow the
            // patterns of the loaded language definition.
            bool css = lang.Key.StartsWith("CSS", StringComparison.OrdinalIgnoreCase), inTag = false, inValue = false;
            int braces = 0, i = 0;
            while (i < text.Length)
            {
                int start = i;
                char c = text[i];
                string key;
                if (IsWordChar(c))
                {
                    while (i < text.Length && IsWordChar(text[i])) i++;
                    key = "WordToken";
                }
                else if (char.IsWhiteSpace(c))
                {
                    while (i < text.Length && char.IsWhiteSpace(text[i])) i++;
                    key = "WhitespaceToken";
                }
                else
                {
                    i++;
                    key = "PunctuationToken";
                    if (c == '&')
                    {
                        int j = i;
                        while (j < text.Length && (IsWordChar(text[j]) || text[j] == '#')) j++;
                        if (j > i && j < text.Length && text[j] == ';') { i = j + 1; key = "EntityToken"; }
                    }
                }
                string state;
                if (css)
                {
                    if (c == '{') braces++;
                    if (c == '}') { braces = Math.Max(0, braces - 1); inValue = false; }
                    if (c == ';') inValue = false;
                    if (c == ':' && braces > 0) inValue = true;
                    state = inValue ? "ValueState" : "DefaultState";
                }
                else
                {
                    if (c == '<' && i < text.Length && (char.IsLetter(text[i]) || "/!?%".IndexOf(text[i]) >= 0)) inTag = true;
                    state = inTag ? "TagState" : "DefaultState";
                    if (c == '>') inTag = false;
                }
                list.Add(new Token(key, start, i - start, lang, state));
            }
            list.Add(new Token("EndOfDocumentToken", text.Length, 0, lang, "DefaultState"));
            return tokens = list;
        }
    }

    public class DocumentLine
    {
        internal DocumentLine(string text, int startOffset) { Text = text; StartOffset = startOffset; }
        public string Text { get; }
        public int StartOffset { get; }
        public int EndOffset => StartOffset + Text.Length;
    }

    public class DocumentLineCollection
    {
        private readonly Document document;
        internal DocumentLineCollection(Document document) { this.document = document; }

        public int Count => document.LineStarts().Count;

        public DocumentLine this[int index]
        {
            get
            {
                var starts = document.LineStarts();
                string text = document.Text;
                int start = starts[index], end = index + 1 < starts.Count ? starts[index + 1] : text.Length;
                while (end > start && (text[end - 1] == '\n' || text[end - 1] == '\r') && index + 1 < starts.Count) end--;
                return new DocumentLine(text.Substring(start, end - start), start);
            }
        }
    }

    internal class TextEdit
    {
        public TextEdit(int offset, string removed, string inserted) { Offset = offset; Removed = removed; Inserted = inserted; }
        public int Offset;
        public string Removed, Inserted;
    }

    /// <summary>The undo and redo history of the document's edits.</summary>
    public class UndoRedoState
    {
        private readonly Document document;
        private readonly List<TextEdit> undo = new List<TextEdit>(), redo = new List<TextEdit>();
        private bool applying;

        internal UndoRedoState(Document document) { this.document = document; }

        public bool CanUndo => undo.Count > 0;
        public bool CanRedo => redo.Count > 0;

        internal void Clear() { undo.Clear(); redo.Clear(); }

        internal void Record(TextEdit edit)
        {
            if (applying) return;
            redo.Clear();
            var last = undo.Count > 0 ? undo[undo.Count - 1] : null;
            // Letters typed one after another are undone as one word.
            if (last != null && last.Removed == "" && edit.Removed == "" && edit.Inserted.Length == 1 && last.Inserted.Length > 0
                && last.Offset + last.Inserted.Length == edit.Offset && Document.IsWordChar(edit.Inserted[0])
                && Document.IsWordChar(last.Inserted[last.Inserted.Length - 1]))
                last.Inserted += edit.Inserted;
            else
                undo.Add(edit);
        }

        public void Undo()
        {
            if (undo.Count == 0) return;
            var edit = undo[undo.Count - 1];
            undo.RemoveAt(undo.Count - 1);
            Apply(edit.Offset, edit.Inserted.Length, edit.Removed);
            redo.Add(edit);
        }

        public void Redo()
        {
            if (redo.Count == 0) return;
            var edit = redo[redo.Count - 1];
            redo.RemoveAt(redo.Count - 1);
            Apply(edit.Offset, edit.Removed.Length, edit.Inserted);
            undo.Add(edit);
        }

        private void Apply(int offset, int length, string insert)
        {
            applying = true;
            try
            {
                var editor = document.Editor;
                if (editor != null)
                {
                    editor.Select(offset, length);
                    editor.SelectedText = insert;
                    editor.Select(offset + insert.Length, 0);
                    editor.ScrollToCaret();
                    editor.CheckSelection();
                }
                else
                    document.Text = document.Text.Substring(0, offset) + insert + document.Text.Substring(offset + length);
            }
            finally { applying = false; }
        }
    }
}
