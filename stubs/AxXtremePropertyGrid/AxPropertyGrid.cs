// Stands in for AxXtremePropertyGrid.AxPropertyGrid, the AxHost wrapper of the property-grid ActiveX: a plain WinForms control (a tree of categories and items, a value editor and a description line).
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using XtremePropertyGrid;

[assembly: InternalsVisibleTo("ZalleVo.Tests")]

namespace AxXtremePropertyGrid
{
    public delegate void _DPropertyGridEvents_ValueChangedEventHandler(object sender, _DPropertyGridEvents_ValueChangedEvent e);

    public class _DPropertyGridEvents_ValueChangedEvent
    {
        public PropertyGridItem item;

        public _DPropertyGridEvents_ValueChangedEvent(PropertyGridItem item)
        {
            this.item = item;
        }
    }

    public class AxPropertyGrid : UserControl, ISupportInitialize
    {
        internal readonly TreeView tree = new TreeView();
        internal readonly ComboBox editor = new ComboBox();
        private readonly Label description = new Label();
        private readonly GridItems categories;
        private bool initializing;

        public AxPropertyGrid()
        {
            categories = new GridItems(this);
            tree.Dock = DockStyle.Fill;
            tree.HideSelection = false;
            editor.Dock = DockStyle.Bottom;
            editor.Enabled = false;
            description.Dock = DockStyle.Bottom;
            description.Height = 40;
            Controls.Add(tree);
            Controls.Add(editor);
            Controls.Add(description);
            tree.AfterSelect += (s, e) => ShowItem();
            editor.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) { e.Handled = true; CommitEdit(editor.Text); } };
            editor.SelectionChangeCommitted += (s, e) => { if (editor.SelectedItem != null) CommitEdit(editor.SelectedItem.ToString()); };
        }

        public event _DPropertyGridEvents_ValueChangedEventHandler ValueChanged;

        /// <summary>
        /// The stand-in shows categories only and has no sort buttons, so the sort never changes and
        /// PropertySortChanged is not raised.
        /// </summary>
#pragma warning disable CS0067
        public event EventHandler PropertySortChanged;
#pragma warning restore CS0067

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ContainerControl ContainingControl { get; set; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        public PropertyGridItems Categories
        {
            get { return categories; }
        }

        public XtremePropertyGrid.PropertySort PropertySort
        {
            get { return XtremePropertyGrid.PropertySort.Categorized; }
        }

        public PropertyGridItem AddCategory(string Title)
        {
            GridItem category = new GridItem(this, PropertyItemType.PropertyItemString, Title, null);
            categories.List.Add(category);
            Rebuild();
            return category;
        }

        void ISupportInitialize.BeginInit()
        {
            initializing = true;
        }

        void ISupportInitialize.EndInit()
        {
            initializing = false;
            Rebuild();
        }

        /// <summary>
        /// Lays the tree out again after categories or items were added or removed, keeping the
        /// selected item selected.
        /// </summary>
        internal void Rebuild()
        {
            if (initializing) return;
            object selected = tree.SelectedNode == null ? null : tree.SelectedNode.Tag;
            TreeNode reselect = null;
            tree.BeginUpdate();
            tree.Nodes.Clear();
            foreach (GridItem category in categories.List)
                AddNode(tree.Nodes, category, selected, ref reselect);
            tree.EndUpdate();
            tree.SelectedNode = reselect;
            if (reselect == null) ShowItem();
        }

        private void AddNode(TreeNodeCollection nodes, GridItem item, object selected, ref TreeNode reselect)
        {
            item.node = nodes.Add(item.Label);
            item.node.Tag = item;
            if (item == selected) reselect = item.node;
            foreach (GridItem child in item.childs.List)
                AddNode(item.node.Nodes, child, selected, ref reselect);
            if (item.expanded) item.node.Expand();
        }

        /// <summary>
        /// Fills the editor with the selected item's value and choices (its constraints, or True and
        /// False for a Bool item); categories have no value to edit.
        /// </summary>
        private void ShowItem()
        {
            GridItem item = tree.SelectedNode == null ? null : tree.SelectedNode.Tag as GridItem;
            bool editable = item != null && !categories.List.Contains(item);
            editor.Items.Clear();
            if (editable && item.type == PropertyItemType.PropertyItemBool)
                editor.Items.AddRange(new object[] { "True", "False" });
            if (editable)
                foreach (string constraint in item.constraints.List) editor.Items.Add(constraint);
            editor.Text = editable ? Convert.ToString(item.value) : "";
            editor.Enabled = editable;
            description.Text = item == null ? "" : item.description;
        }

        /// <summary>
        /// A user's edit of the selected item: the value is stored and ValueChanged raised, unless
        /// the text is the value it already has.
        /// </summary>
        internal void CommitEdit(string text)
        {
            GridItem item = tree.SelectedNode == null ? null : tree.SelectedNode.Tag as GridItem;
            if (item == null || categories.List.Contains(item) || text == Convert.ToString(item.value)) return;
            item.Value = text;
            if (ValueChanged != null) ValueChanged(this, new _DPropertyGridEvents_ValueChangedEvent(item));
        }
    }
}
