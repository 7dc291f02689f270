// Stands in for the Mozilla ActiveX browser's wrapper (AxMOZILLACONTROLLib): it renders nothing; it keeps the addresses
// navigated and the HTML written, and shows the current one as plain text.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Text;
using System.Windows.Forms;
using Interop.MOZILLACONTROLLib;

namespace AxMOZILLACONTROLLib
{
    public class AxMozillaBrowser : Control, ISupportInitialize
    {
        private readonly List<string> history = new List<string>();
        private int current = -1;
        private readonly TextBox view = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, Dock = DockStyle.Fill };

        public AxMozillaBrowser()
        {
            Controls.Add(view);
            Document = new MozillaDocument(this);
        }

        // Designer only.
        public AxHost.State OcxState { get; set; }
        public ContainerControl ContainingControl { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        // The page's DOM, driven late-bound: open(), write(html), close().
        public object Document { get; private set; }

        public void Navigate2(string url)
        {
            history.RemoveRange(current + 1, history.Count - current - 1);
            history.Add(url);
            current = history.Count - 1;
            Load();
        }

        public void Refresh2(object level = null)
        {
            if (current >= 0) Load();
        }

        public void GoBack()
        {
            if (current <= 0) throw new InvalidOperationException("There is no page to go back to.");
            current--;
            Load();
        }

        public void GoForward()
        {
            if (current >= history.Count - 1) throw new InvalidOperationException("There is no page to go forward to.");
            current++;
            Load();
        }

        private void Load()
        {
            Document = new MozillaDocument(this);
            Text = history[current];
        }

        protected override void OnTextChanged(EventArgs e)
        {
            view.Text = Text;
            base.OnTextChanged(e);
        }
    }
}

namespace Interop.MOZILLACONTROLLib
{
    // A page's document: open() starts a new page, write() adds HTML to it, close() ends it.
    public class MozillaDocument
    {
        private readonly System.Windows.Forms.Control browser;
        private StringBuilder html;

        internal MozillaDocument(System.Windows.Forms.Control browser) { this.browser = browser; }

        public void open()
        {
            html = new StringBuilder();
            browser.Text = "";
        }

        public void write(string text)
        {
            if (html == null) open();
            html.Append(text);
            browser.Text = html.ToString();
        }

        public void close() { html = null; }
    }
}
