// Stand-in for NETXP.Controls.Docking DockingManagerExtender and its DockingManager (dockable panes keyed by title, layout saved as XML).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace NETXP.Controls.Docking
{
    /// <summary>A dockable pane: the host control the Designer gave a title, shown as a tab in the zone at its Edge.</summary>
    public class DockObject
    {
        readonly DockingManager manager;
        internal DockObject(DockingManager manager, Control control) { this.manager = manager; Control = control; }

        public string Title { get; internal set; }
        public bool Visible { get; internal set; }
        internal Control Control { get; }
        internal string FullTitle { get; set; }
        internal Image Icon { get; set; }
        internal bool AllowDocking { get; set; }
        internal DockStyle Edge { get; set; } = DockStyle.Left;
        internal System.Windows.Forms.TabPage Page { get; set; }

        /// <summary>Makes the pane the front tab of its zone.</summary>
        public void BringToFront() { if (Visible && Page.Parent is System.Windows.Forms.TabControl tc) tc.SelectedTab = Page; }
    }

    public class DockObjectCollection : IEnumerable<DockObject>
    {
        readonly Func<IEnumerable<DockObject>> source;
        internal DockObjectCollection(Func<IEnumerable<DockObject>> source) { this.source = source; }

        public DockObject this[string title] => source().FirstOrDefault(o => o.Title == title);
        public IEnumerator<DockObject> GetEnumerator() => source().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>Shows and hides panes in zones along the container's edges and saves or loads that layout.</summary>
    public class DockingManager
    {
        class Zone
        {
            public Panel Panel = new Panel();
            public Splitter Splitter = new Splitter();
            public System.Windows.Forms.TabControl Tabs = new System.Windows.Forms.TabControl { Dock = DockStyle.Fill };
        }

        static readonly DockStyle[] Edges = { DockStyle.Left, DockStyle.Right, DockStyle.Top, DockStyle.Bottom };
        readonly DockingManagerExtender extender;
        readonly Dictionary<DockStyle, Zone> zones = new Dictionary<DockStyle, Zone>();
        bool busy;

        internal DockingManager(DockingManagerExtender extender)
        {
            this.extender = extender;
            DockObjects = new DockObjectCollection(() => extender.Objects.Where(o => o.AllowDocking));
        }

        public DockObjectCollection DockObjects { get; }
        Control Container => extender.ContainerControl;

        internal void Watch(DockObject o)
        {
            // A host made visible by the program (Show) while not docked becomes a shown pane.
            o.Control.VisibleChanged += (s, e) => { if (!busy && !o.Visible && o.Control.Visible && o.AllowDocking) ShowDockObject(o); };
        }

        public void ShowDockObject(DockObject o)
        {
            if (o == null) throw new ArgumentNullException(nameof(o));
            if (!o.Visible)
            {
                var zone = GetZone(o.Edge);
                busy = true;
                try
                {
                    if (o.Page == null) o.Page = new System.Windows.Forms.TabPage();
                    o.Page.Text = o.Title;
                    o.Control.Dock = DockStyle.Fill;
                    o.Page.Controls.Add(o.Control);
                    o.Control.Visible = true;
                    zone.Tabs.TabPages.Add(o.Page);
                    o.Visible = true;
                }
                finally { busy = false; }
                Arrange();
            }
            o.BringToFront();
        }

        public void HideDockObject(DockObject o)
        {
            if (o == null) throw new ArgumentNullException(nameof(o));
            if (!o.Visible) return;
            busy = true;
            try
            {
                TabStrip.Remove((System.Windows.Forms.TabControl)o.Page.Parent, o.Page);
                o.Control.Visible = false;
                o.Control.Dock = DockStyle.None;
                Container?.Controls.Add(o.Control);
                o.Visible = false;
            }
            finally { busy = false; }
            Arrange();
        }

        Zone GetZone(DockStyle edge)
        {
            if (zones.TryGetValue(edge, out var z)) return z;
            z = new Zone();
            z.Panel.Dock = z.Splitter.Dock = edge;
            if (edge == DockStyle.Left || edge == DockStyle.Right) z.Panel.Width = 200; else z.Panel.Height = 150;
            TabStrip.AddCloseButton(z.Panel, () => HideDockObject(extender.Objects.FirstOrDefault(o => o.Visible && o.Page == z.Tabs.SelectedTab)));
            z.Panel.Controls.Add(z.Tabs);
            zones[edge] = z;
            Container.Controls.Add(z.Panel);
            Container.Controls.Add(z.Splitter);
            return z;
        }

        /// <summary>Zones dock inside the bars and status bar (which stay behind them) and outside every Fill control.</summary>
        void Arrange()
        {
            var c = Container.Controls;
            foreach (var edge in Edges)
            {
                if (!zones.TryGetValue(edge, out var z)) continue;
                z.Panel.Visible = z.Splitter.Visible = z.Tabs.TabCount > 0;
                c.SetChildIndex(z.Panel, 0);
                c.SetChildIndex(z.Splitter, 0);
            }
            foreach (var fill in c.Cast<Control>().Where(x => x.Dock == DockStyle.Fill).ToList()) c.SetChildIndex(fill, 0);
            Container.PerformLayout();
        }

        /// <summary>Writes &lt;DockingLayout&gt; with one &lt;Zone Edge Size&gt; per edge used, holding its &lt;Pane Title Visible Selected&gt; entries.</summary>
        public void SaveConfigToFile(string filename)
        {
            var doc = new XmlDocument();
            var root = doc.AppendChild(doc.CreateElement("DockingLayout"));
            foreach (var edge in Edges)
            {
                var panes = DockObjects.Where(o => o.Edge == edge).OrderBy(o => o.Visible ? zones[edge].Tabs.TabPages.IndexOf(o.Page) : int.MaxValue).ToList();
                if (panes.Count == 0) continue;
                var zone = (XmlElement)root.AppendChild(doc.CreateElement("Zone"));
                zone.SetAttribute("Edge", edge.ToString());
                zones.TryGetValue(edge, out var z);
                zone.SetAttribute("Size", (z == null ? 200 : edge == DockStyle.Left || edge == DockStyle.Right ? z.Panel.Width : z.Panel.Height).ToString());
                foreach (var o in panes)
                {
                    var pane = (XmlElement)zone.AppendChild(doc.CreateElement("Pane"));
                    pane.SetAttribute("Title", o.Title);
                    pane.SetAttribute("Visible", o.Visible.ToString());
                    if (o.Visible && z.Tabs.SelectedTab == o.Page) pane.SetAttribute("Selected", "True");
                }
            }
            doc.Save(filename);
        }

        /// <summary>Applies a layout written by SaveConfigToFile; a missing or malformed file throws and changes nothing.</summary>
        public void LoadConfigFromFile(string filename)
        {
            var doc = new XmlDocument();
            doc.Load(filename);
            if (doc.DocumentElement.Name != "DockingLayout") throw new XmlException("Not a docking layout: " + filename);
            var layout = doc.DocumentElement.SelectNodes("Zone").Cast<XmlElement>().Select(z => new
            {
                Edge = (DockStyle)Enum.Parse(typeof(DockStyle), z.GetAttribute("Edge")),
                Size = z.HasAttribute("Size") ? int.Parse(z.GetAttribute("Size")) : 200,
                Panes = z.SelectNodes("Pane").Cast<XmlElement>().ToList()
            }).ToList();
            if (layout.Any(z => !Edges.Contains(z.Edge))) throw new XmlException("Bad zone edge in " + filename);

            foreach (var o in DockObjects.ToList()) HideDockObject(o);
            foreach (var z in layout)
            {
                var zone = GetZone(z.Edge);
                if (z.Edge == DockStyle.Left || z.Edge == DockStyle.Right) zone.Panel.Width = z.Size; else zone.Panel.Height = z.Size;
                foreach (var p in z.Panes)
                {
                    var o = DockObjects[p.GetAttribute("Title")];
                    if (o == null) continue;
                    o.Edge = z.Edge;
                    if (bool.TryParse(p.GetAttribute("Visible"), out var v) && v) ShowDockObject(o);
                }
                foreach (var p in z.Panes.Where(p => p.GetAttribute("Selected") == "True")) DockObjects[p.GetAttribute("Title")]?.BringToFront();
            }
            Arrange();
        }
    }

    /// <summary>Gives the form's host controls their pane titles and raises Loading and Loaded when the form loads.</summary>
    public class DockingManagerExtender : Component
    {
        readonly Dictionary<Control, DockObject> objects = new Dictionary<Control, DockObject>();
        ContainerControl container;
        DockingManager manager;

        public DockingManagerExtender() { }
        public DockingManagerExtender(IContainer container) : this() { container?.Add(this); }

        public event EventHandler Loading;
        public event EventHandler Loaded;

        public ContainerControl ContainerControl
        {
            get => container;
            set
            {
                if (container is Form old) old.Load -= FormLoad;
                container = value;
                if (container is Form f) f.Load += FormLoad;
            }
        }
        public Control InnerControl { get; set; }
        public Control OuterControl { get; set; }
        public DockingManager DockingManager => manager ?? (manager = new DockingManager(this));
        internal IEnumerable<DockObject> Objects => objects.Values;

        DockObject Get(Control c)
        {
            if (!objects.TryGetValue(c, out var o))
            {
                objects[c] = o = new DockObject(DockingManager, c) { Title = c.Name };
                DockingManager.Watch(o);
            }
            return o;
        }

        public void SetTitle(Control c, string title) => Get(c).Title = title;
        public void SetFullTitle(Control c, string fullTitle) => Get(c).FullTitle = fullTitle;
        public void SetIcon(Control c, Image icon) => Get(c).Icon = icon;
        public void SetAllowDocking(Control c, bool allow) => Get(c).AllowDocking = allow;

        void FormLoad(object sender, EventArgs e)
        {
            Loading?.Invoke(this, EventArgs.Empty);
            Loaded?.Invoke(this, EventArgs.Empty);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) ContainerControl = null;
            base.Dispose(disposing);
        }
    }
}
