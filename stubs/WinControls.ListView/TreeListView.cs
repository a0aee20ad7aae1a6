// Stands in for WinControls.ListView, a third-party tree list control (ContainerListView/TreeListView), as
// FrmTraceDocumentosV2 and Tree_Export_Doc use it: columns (ContainerColumnHeader, one Hidden), nodes with
// sub-item texts, fonts, colours, images, nested nodes, selection read back by the code, Begin/EndUpdate.
// Built on a Windows Forms ListView in Details view: each shown node is one row, its text indented by depth
// with a +/- mark; double-click (or Right/Left) expands or collapses a node.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace WinControls.ListView
{
    public class Enums
    {
        public enum BorderStyleType { None, FixedSingle, Fixed3D }
    }

    public class ContainerColumnHeader : ColumnHeader
    {
        private bool hidden;
        private int shownWidth;

        public Font Font { get; set; }

        /// <summary>A hidden column keeps its place (its sub-items stay readable) but takes no width.</summary>
        public bool Hidden
        {
            get { return hidden; }
            set
            {
                if (value == hidden) return;
                hidden = value;
                if (value) { shownWidth = Width; Width = 0; } else Width = shownWidth;
            }
        }
    }

    public class ContainerColumnHeaderCollection
    {
        private readonly System.Windows.Forms.ListView owner;
        internal ContainerColumnHeaderCollection(System.Windows.Forms.ListView owner) { this.owner = owner; }
        public int Count { get { return owner.Columns.Count; } }
        public ContainerColumnHeader this[int index] { get { return (ContainerColumnHeader)owner.Columns[index]; } }
        public void AddRange(ContainerColumnHeader[] columns) { owner.Columns.AddRange(columns); }
    }

    public class ContainerSubListViewItem
    {
        public ContainerSubListViewItem(string text) { Text = text; }
        public string Text { get; set; }
    }

    public class ContainerSubListViewItemCollection
    {
        private readonly List<ContainerSubListViewItem> items = new List<ContainerSubListViewItem>();
        private readonly ContainerListViewObject owner;
        internal ContainerSubListViewItemCollection(ContainerListViewObject owner) { this.owner = owner; }
        public int Count { get { return items.Count; } }
        public ContainerSubListViewItem this[int index] { get { return items[index]; } }
        public ContainerSubListViewItem Add(string text)
        {
            var item = new ContainerSubListViewItem(text);
            items.Add(item);
            owner.Changed();
            return item;
        }
        internal IEnumerable<ContainerSubListViewItem> All { get { return items; } }
    }

    /// <summary>A row of the list: its text, the texts of its other columns and how it is drawn.</summary>
    public class ContainerListViewObject
    {
        private Font font;
        private Color backColor = Color.Empty, foreColor = Color.Empty;
        private bool isChecked;

        public ContainerListViewObject(string text) { Text = text; SubItems = new ContainerSubListViewItemCollection(this); }

        public string Text { get; set; }
        public ContainerSubListViewItemCollection SubItems { get; private set; }
        public int ImageIndex { get; set; } = -1;
        public int SelectedImageIndex { get; set; } = -1;
        public Font Font { get { return font; } set { font = value; Changed(); } }
        public Color BackColor { get { return backColor; } set { backColor = value; Changed(); } }
        public Color ForeColor { get { return foreColor; } set { foreColor = value; Changed(); } }
        public bool Checked { get { return isChecked; } set { isChecked = value; Changed(); } }

        /// <summary>True while the node's row is selected in the list.</summary>
        public bool Selected { get { return Row != null && Row.ListView != null && Row.Selected; } }

        internal ListViewItem Row;
        internal virtual void Changed() { }
    }

    public class TreeListNode : ContainerListViewObject
    {
        public TreeListNode(string text) : base(text) { Nodes = new TreeListNodeCollection(this, null); }
        public TreeListNode(string text, int imageIndex, int selectedImageIndex) : this(text)
        {
            ImageIndex = imageIndex;
            SelectedImageIndex = selectedImageIndex;
        }

        public TreeListNodeCollection Nodes { get; private set; }
        internal TreeListNodeCollection Owner;
        internal bool Expanded;

        internal TreeListView Tree { get { return Owner == null ? null : Owner.Tree; } }
        internal override void Changed() { var t = Tree; if (t != null) t.Rebuild(); }

        /// <summary>The number of child nodes, with all their descendants when includeSubTrees is True.</summary>
        public int GetNodeCount(bool includeSubTrees)
        {
            int n = Nodes.Count;
            if (includeSubTrees) foreach (var child in Nodes.All) n += child.GetNodeCount(true);
            return n;
        }

        public void ExpandAll() { SetExpanded(true); Changed(); }
        public void CollapseAll() { SetExpanded(false); Changed(); }
        public void Remove() { if (Owner != null) Owner.Remove(this); }

        private void SetExpanded(bool value)
        {
            Expanded = value;
            foreach (var child in Nodes.All) child.SetExpanded(value);
        }
    }

    public class TreeListNodeCollection
    {
        private readonly List<TreeListNode> nodes = new List<TreeListNode>();
        private readonly TreeListNode parent;
        private readonly TreeListView tree;
        internal TreeListNodeCollection(TreeListNode parent, TreeListView tree) { this.parent = parent; this.tree = tree; }

        internal TreeListView Tree { get { return tree ?? (parent == null ? null : parent.Tree); } }
        internal IEnumerable<TreeListNode> All { get { return nodes; } }
        public int Count { get { return nodes.Count; } }
        public TreeListNode this[int index] { get { return nodes[index]; } }

        public TreeListNode Add(TreeListNode node)
        {
            if (node.Owner != null) node.Owner.nodes.Remove(node);
            node.Owner = this;
            nodes.Add(node);
            Changed();
            return node;
        }

        public void Clear() { foreach (var n in nodes) n.Owner = null; nodes.Clear(); Changed(); }

        internal void Remove(TreeListNode node) { nodes.Remove(node); node.Owner = null; Changed(); }

        private void Changed() { var t = Tree; if (t != null) t.Rebuild(); }
    }

    public class SelectedContainerListViewObjectCollection
    {
        private readonly System.Windows.Forms.ListView owner;
        internal SelectedContainerListViewObjectCollection(System.Windows.Forms.ListView owner) { this.owner = owner; }
        public int Count { get { return owner.SelectedItems.Count; } }
    }

    public class TreeListView : System.Windows.Forms.ListView
    {
        private int updating;

        public TreeListView()
        {
            View = View.Details;
            FullRowSelect = true;
            HideSelection = false;
            Nodes = new TreeListNodeCollection(null, this);
            Columns = new ContainerColumnHeaderCollection(this);
            SelectedItems = new SelectedContainerListViewObjectCollection(this);
        }

        public TreeListNodeCollection Nodes { get; private set; }
        public new ContainerColumnHeaderCollection Columns { get; private set; }
        public new SelectedContainerListViewObjectCollection SelectedItems { get; private set; }
        public ImageList ImageList { get { return SmallImageList; } set { SmallImageList = value; } }
        public int DefaultImageIndex { get; set; } = -1;
        public int DefaultSelectedImageIndex { get; set; } = -1;
        public Color RowSelectColor { get; set; } = SystemColors.Highlight;
        public bool TrackHistory { get; set; }
        public bool AlwaysShowPlusMinus { get; set; }

        public new Enums.BorderStyleType BorderStyle
        {
            get { return (Enums.BorderStyleType)base.BorderStyle; }
            set { base.BorderStyle = (System.Windows.Forms.BorderStyle)value; }
        }

        public new void BeginUpdate() { updating++; base.BeginUpdate(); }
        public new void EndUpdate()
        {
            if (updating > 0) updating--;
            if (updating == 0) Rebuild();
            base.EndUpdate();
        }

        /// <summary>Lays the shown nodes out again as rows, keeping the selection.</summary>
        internal void Rebuild()
        {
            if (updating > 0) return;
            var selected = new HashSet<ContainerListViewObject>();
            foreach (ListViewItem item in base.SelectedItems) selected.Add((ContainerListViewObject)item.Tag);
            base.BeginUpdate();
            Items.Clear();
            foreach (var node in Nodes.All) AddRows(node, 0, selected);
            base.EndUpdate();
        }

        private void AddRows(TreeListNode node, int depth, HashSet<ContainerListViewObject> selected)
        {
            bool branch = node.Nodes.Count > 0 || (AlwaysShowPlusMinus && depth == 0);
            string mark = branch ? (node.Expanded ? "- " : "+ ") : "  ";
            var row = new ListViewItem(new string(' ', depth * 4) + mark + node.Text) { Tag = node, UseItemStyleForSubItems = true };
            foreach (var sub in node.SubItems.All) row.SubItems.Add(sub.Text);
            if (node.Font != null) row.Font = node.Font;
            if (!node.BackColor.IsEmpty) row.BackColor = node.BackColor;
            if (!node.ForeColor.IsEmpty) row.ForeColor = node.ForeColor;
            row.ImageIndex = node.ImageIndex >= 0 ? node.ImageIndex : DefaultImageIndex;
            row.Checked = node.Checked;
            node.Row = row;
            Items.Add(row);
            row.Selected = selected.Contains(node);
            if (node.Expanded) foreach (var child in node.Nodes.All) AddRows(child, depth + 1, selected);
            else foreach (var child in node.Nodes.All) Forget(child);
        }

        private static void Forget(TreeListNode node)
        {
            node.Row = null;
            foreach (var child in node.Nodes.All) Forget(child);
        }

        private void Toggle(TreeListNode node, bool expand)
        {
            if (node == null || node.Expanded == expand) return;
            node.Expanded = expand;
            Rebuild();
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            var hit = GetItemAt(e.X, e.Y);
            if (hit != null) { var node = (TreeListNode)hit.Tag; Toggle(node, !node.Expanded); }
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            var node = FocusedItem == null ? null : (TreeListNode)FocusedItem.Tag;
            if (e.KeyCode == Keys.Right || e.KeyCode == Keys.Add) Toggle(node, true);
            else if (e.KeyCode == Keys.Left || e.KeyCode == Keys.Subtract) Toggle(node, false);
        }
    }
}
