// Stands in for GlacialComponents.Controls' GlacialList: a ListView in Details view whose new items hold a subitem per column.
using System.Drawing;
using System.Windows.Forms;

namespace GlacialComponents.Controls
{
    public class GLColumn : ColumnHeader { }

    public class GlacialList : ListView
    {
        public GlacialList()
        {
            View = View.Details;
            FullRowSelect = true;
            MultiSelect = false;
            Items = new GLItemCollection(this);
        }

        public new GLItemCollection Items { get; }

        // Designer only.
        public Color HotTrackingColor { get; set; }
        public ImageList ImageList { get; set; }
        public int ItemHeight { get; set; }
        public Color SelectedTextColor { get; set; }
        public Color SelectionColor { get; set; }
        public Color UnfocusedSelectionColor { get; set; }

        public class GLItemCollection
        {
            private readonly GlacialList list;

            internal GLItemCollection(GlacialList list) { this.list = list; }

            public int Count => list.BaseItems.Count;
            public ListViewItem this[int index] => list.BaseItems[index];
            public void Clear() => list.BaseItems.Clear();

            // An item has a subitem for every column as soon as it is added, so SubItems(n).Text can be set.
            public ListViewItem Add(string text)
            {
                var item = new ListViewItem(text);
                while (item.SubItems.Count < list.Columns.Count) item.SubItems.Add("");
                return list.BaseItems.Add(item);
            }
        }

        private ListViewItemCollection BaseItems => base.Items;
    }
}
