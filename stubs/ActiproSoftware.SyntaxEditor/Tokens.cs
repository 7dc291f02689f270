// Stand-in for ActiproSoftware.SyntaxEditor's tokens, token and text streams, languages and span indicators.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace ActiproSoftware.SyntaxEditor
{
    /// <summary>
    /// A language here is only a key and does no lexing or highlighting, unlike a real
    /// SyntaxLanguage, which defines how the text is split into tokens and coloured.
    /// </summary>
    public class SyntaxLanguage
    {
        public SyntaxLanguage(string key) { Key = key; }
        public string Key { get; }
    }

    public class LexicalState
    {
        public LexicalState(string key) { Key = key; }
        public string Key { get; }
    }

    public class Token
    {
        internal Token(string key, int startOffset, int length, SyntaxLanguage language, string lexicalState)
        {
            Key = key;
            StartOffset = startOffset;
            Length = length;
            Language = language;
            LexicalState = new LexicalState(lexicalState);
        }

        /// <summary>WordToken, EntityToken, WhitespaceToken, PunctuationToken or EndOfDocumentToken.</summary>
        public string Key { get; }
        public int StartOffset { get; }
        public int Length { get; }
        public int EndOffset => StartOffset + Length;
        public SyntaxLanguage Language { get; }
        public LexicalState LexicalState { get; }
    }

    public class TokenCollection
    {
        private readonly Document document;
        internal TokenCollection(Document document) { this.document = document; }

        public int Count => document.GetTokens().Count;

        public Token this[int index] => document.GetTokens()[index];

        /// <summary>The index of the token that holds the offset.</summary>
        public int IndexOf(int offset)
        {
            var list = document.GetTokens();
            int lo = 0, hi = list.Count - 1;
            while (lo < hi)
            {
                int mid = (lo + hi + 1) / 2;
                if (list[mid].StartOffset <= offset) lo = mid; else hi = mid - 1;
            }
            return lo;
        }

        public Token GetTokenAtOffset(int offset) => this[IndexOf(offset)];
    }

    /// <summary>Reads tokens forward (Read returns the token at the position, then moves on) or
    /// backward (ReadReverse moves back, then returns that token); past either end it returns Nothing.</summary>
    public class TokenStream
    {
        private readonly List<Token> tokens;
        private int position;

        internal TokenStream(List<Token> tokens, int position) { this.tokens = tokens; this.position = position; }

        public int Position => position;

        public Token Read() => position >= 0 && position < tokens.Count ? tokens[position++] : null;

        public Token ReadReverse()
        {
            if (position <= 0) return null;
            position = Math.Min(position, tokens.Count) - 1;
            return tokens[position];
        }
    }

    public class TextStream
    {
        private readonly Document document;
        internal TextStream(Document document, int offset) { this.document = document; Offset = offset; }
        public int Offset { get; }
        public Token CurrentToken => document.Tokens.GetTokenAtOffset(Offset);
    }

    public class SpanIndicator
    {
        public SpanIndicator(string name, int displayPriority) { Name = name; DisplayPriority = displayPriority; }
        public string Name { get; }
        public int DisplayPriority { get; }
        public object Tag { get; set; }
        public int StartOffset { get; internal set; }
        public int Length { get; internal set; }
        public int EndOffset => StartOffset + Length;
    }

    public class SquiggleLineIndicator : SpanIndicator
    {
        public SquiggleLineIndicator(string name, int displayPriority, Color color) : base(name, displayPriority) { Color = color; }
        public Color Color { get; }
    }

    /// <summary>The document's indicators; a change repaints the editor that shows them.</summary>
    public class IndicatorCollection
    {
        private readonly List<SpanIndicator> list = new List<SpanIndicator>();
        private readonly Document document;
        internal IndicatorCollection(Document document) { this.document = document; }

        public int Count => list.Count;
        public SpanIndicator this[int index] => list[index];

        public void Add(SpanIndicator indicator, int startOffset, int length)
        {
            indicator.StartOffset = startOffset;
            indicator.Length = length;
            list.Add(indicator);
            document.Editor?.Invalidate();
        }

        public void Remove(SpanIndicator indicator) { list.Remove(indicator); document.Editor?.Invalidate(); }

        public void Clear() { list.Clear(); document.Editor?.Invalidate(); }

        /// <summary>Follows an edit of the text: indicators after it move by the change in length,
        /// and one whose span the edit changes is dropped.</summary>
        internal void TextReplaced(int offset, int removed, int inserted)
        {
            list.RemoveAll(i => i.EndOffset > offset && i.StartOffset < offset + removed);
            foreach (var i in list) if (i.StartOffset >= offset) i.StartOffset += inserted - removed;
        }

        /// <summary>The indicators whose span holds the offset.</summary>
        public SpanIndicator[] GetSpanIndicatorsForOffset(int offset) =>
            list.FindAll(i => i.StartOffset <= offset && offset < i.EndOffset).ToArray();
    }
}
