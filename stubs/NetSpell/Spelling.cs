// Stand-in for NetSpell's spell checker (NetSpell.SpellChecker.Spelling): checks and suggests through the WordDictionary.
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace NetSpell.SpellChecker
{
    public class Spelling : Component
    {
        public Spelling() { }
        public Spelling(IContainer container) { container?.Add(this); }

        public global::NetSpell.SpellChecker.Dictionary.WordDictionary Dictionary { get; set; }
        public bool AlertComplete { get; set; }
        public bool IgnoreWordsWithDigits { get; set; }
        public int MaxSuggestions { get; set; } = 25;
        public bool ShowDialog { get; set; }
        public List<string> Suggestions { get; } = new List<string>();

        // True when the word is misspelt, as the callers read it.
        public bool SpellCheck(string word)
        {
            if (!word.Any(char.IsLetter) || IgnoreWordsWithDigits && word.Any(char.IsDigit)) return false;
            return !Dictionary.Words.Check(word);
        }

        public void Suggest(string word)
        {
            Suggestions.Clear();
            Suggestions.AddRange(Dictionary.Words.Suggest(word).Take(MaxSuggestions));
        }
    }
}
