// Stand-in for NetSpell's word dictionary (NetSpell.SpellChecker.Dictionary.WordDictionary): hands on to WeCantSpell.Hunspell, user words kept in UserFile.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using WeCantSpell.Hunspell;

namespace NetSpell.SpellChecker.Dictionary
{
    public class WordDictionary : Component
    {
        string folder = "", file = "", userFile = "user.dic";
        bool enableUserFile;
        WordList words;
        List<string> userWords;

        public WordDictionary() { }
        public WordDictionary(IContainer container) { container?.Add(this); }

        // A relative folder is taken from the program's folder (Application.StartupPath); the files are taken from the folder unless rooted.
        public string DictionaryFolder { get => folder; set { folder = value; words = null; } }
        public string DictionaryFile { get => file; set { file = value; words = null; } }
        public string UserFile { get => userFile; set { userFile = value; words = null; } }
        public bool EnableUserFile { get => enableUserFile; set { enableUserFile = value; words = null; } }

        string PathOf(string name) => Path.Combine(Path.Combine(System.Windows.Forms.Application.StartupPath, folder ?? ""), name);

        internal WordList Words
        {
            get
            {
                if (words == null)
                {
                    words = WordList.CreateFromFiles(PathOf(file));
                    string user = PathOf(userFile);
                    userWords = enableUserFile && File.Exists(user) ? File.ReadAllLines(user).Where(w => w != "").ToList() : new List<string>();
                    foreach (var w in userWords) words.Add(w);
                }
                return words;
            }
        }

        public void Add(string word)
        {
            Words.Add(word);
            userWords.Add(word);
            SaveUserFile();
        }

        public void Remove(string word)
        {
            Words.Remove(word);
            userWords.RemoveAll(w => w == word);
            SaveUserFile();
        }

        void SaveUserFile()
        {
            if (enableUserFile) File.WriteAllLines(PathOf(userFile), userWords);
        }
    }
}
