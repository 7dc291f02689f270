// Stands in for the property-grid ActiveX's item, item collection and constraint objects, as managed classes behind the XtremePropertyGrid interfaces.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using XtremePropertyGrid;

namespace AxXtremePropertyGrid
{
    /// <summary>
    /// A category or an item of the grid; each change is shown in the grid's tree at once.
    /// </summary>
    public class GridItem : PropertyGridItem
    {
        private readonly AxPropertyGrid grid;
        internal readonly PropertyItemType type;
        internal readonly GridItems childs;
        internal readonly GridConstraints constraints = new GridConstraints();
        private readonly string caption;
        internal object value;
        internal string description;
        internal bool expanded;
        private PropertyItemFlags flags;
        internal TreeNode node;

        internal GridItem(AxPropertyGrid grid, PropertyItemType type, string caption, object value)
        {
            this.grid = grid;
            this.type = type;
            this.caption = caption;
            this.value = value;
            childs = new GridItems(grid);
        }

        internal string Label
        {
            get { return value == null ? caption : caption + " = " + value; }
        }

        /// <summary>
        /// Value may be left out; the new item then has none.
        /// </summary>
        public PropertyGridItem AddChildItem(PropertyItemType Type, string Title, object Value = null)
        {
            GridItem child = new GridItem(grid, Type, Title, Value);
            childs.List.Add(child);
            grid.Rebuild();
            return child;
        }

        /// <summary>
        /// The stub cannot bind a new child item to a property of the Handler object; this call
        /// always throws NotSupportedException and adds no item.
        /// </summary>
        PropertyGridItem IPropertyGridItem.AddChildItemBinded(PropertyItemType Type, object Handler, string Property)
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// The stub has no masked editing, so this call always throws NotSupportedException and
        /// sets no mask.
        /// </summary>
        void IPropertyGridItem.SetMask(string Mask, string Literal, object Prompt)
        {
            throw new NotSupportedException();
        }

        public object Value
        {
            get { return value; }
            set
            {
                this.value = value;
                if (node != null) node.Text = Label;
            }
        }

        public string Caption
        {
            get { return caption; }
        }

        public string Description
        {
            get { return description; }
            set { description = value; }
        }

        public PropertyItemFlags Flags
        {
            get { return flags; }
            set { flags = value; }
        }

        public bool Expanded
        {
            get { return expanded; }
            set
            {
                expanded = value;
                if (node == null) return;
                if (value) node.Expand(); else node.Collapse();
            }
        }

        public PropertyGridItems Childs
        {
            get { return childs; }
        }

        public ItemConstraints Constraints
        {
            get { return constraints; }
        }
    }

    /// <summary>
    /// The grid's categories, or an item's children; Item and Remove count from 1.
    /// </summary>
    public class GridItems : PropertyGridItems, IEnumerable
    {
        private readonly AxPropertyGrid grid;
        internal readonly List<GridItem> List = new List<GridItem>();

        internal GridItems(AxPropertyGrid grid)
        {
            this.grid = grid;
        }

        public PropertyGridItem this[int Index]
        {
            get { return List[Index - 1]; }
        }

        public int Count
        {
            get { return List.Count; }
        }

        public void Remove(int Index)
        {
            List.RemoveAt(Index - 1);
            grid.Rebuild();
        }

        public void Clear()
        {
            List.Clear();
            grid.Rebuild();
        }

        public IEnumerator GetEnumerator()
        {
            return List.GetEnumerator();
        }
    }

    /// <summary>
    /// The choices that an item's editor offers; Remove counts from 1.
    /// </summary>
    public class GridConstraints : ItemConstraints, IEnumerable
    {
        internal readonly List<string> List = new List<string>();

        public void Remove(int Index)
        {
            List.RemoveAt(Index - 1);
        }

        public void Add(string Constraint)
        {
            List.Add(Constraint);
        }

        public void Clear()
        {
            List.Clear();
        }

        public IEnumerator GetEnumerator()
        {
            return List.GetEnumerator();
        }
    }
}
