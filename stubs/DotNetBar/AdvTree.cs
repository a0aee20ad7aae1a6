// Stand-in for DevComponents AdvTree, written from the program's calls: a TreeView whose nodes carry cells.
// A node shows its text followed by its cells' texts; Cells(i) is the i-th cell added after the node's own text,
// as the program's callers read them. Node styles give the node's text colour, back colour and font.
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevComponents.DotNetBar;

namespace DevComponents.AdvTree
{
    public class AdvTree : TreeView, ISupportInitialize
    {
        public AdvTree()
        {
            Nodes = new NodeCollection(base.Nodes);
            HideSelection = false;
        }

        public new NodeCollection Nodes { get; }
        /// <summary>Setting it makes that node the only selected one.</summary>
        public new Node SelectedNode
        {
            get => base.SelectedNode as Node;
            set { foreach (var p in All(base.Nodes)) p.SetPicked(false); base.SelectedNode = value; }
        }
        /// <summary>Selects the top-level node at that index.</summary>
        public int SelectedIndex
        {
            get => SelectedNode?.Index ?? -1;
            set => SelectedNode = value >= 0 && value < Nodes.Count ? Nodes[value] : null;
        }
        /// <summary>
        /// Columns are only stored and never drawn. Node.Refresh joins the cells into the node's
        /// text, whereas DotNetBar's AdvTree shows each cell under its own column header.
        /// </summary>
        public ColumnHeaderCollection Columns { get; } = new ColumnHeaderCollection();
        public ElementStyleCollection Styles { get; } = new ElementStyleCollection();
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        /// <summary>
        /// NodeStyle is only stored, so each node takes its colours and font from its own Style
        /// alone. In DotNetBar it is the default style for nodes that set none.
        /// </summary>
        public ElementStyle NodeStyle { get; set; }
        public NodeConnector NodesConnector { get; set; }
        /// <summary>With MultiSelect, Ctrl+click adds or removes a node from the selection.</summary>
        public bool MultiSelect { get; set; }
        /// <summary>
        /// DragDropEnabled is only stored and enables no dragging of nodes, unlike DotNetBar's
        /// AdvTree.
        /// </summary>
        public bool DragDropEnabled { get; set; }
        public bool GridRowLines { get; set; }
        public Color AlternateRowColor { get; set; }
        public string LicenseKey { get; set; }

        protected override void OnNodeMouseClick(TreeNodeMouseClickEventArgs e)
        {
            if (e.Node is Node n && e.Button == MouseButtons.Left)
            {
                bool add = MultiSelect && (ModifierKeys & Keys.Control) != 0;
                if (!add) foreach (var p in All(base.Nodes)) p.SetPicked(false);
                n.SetPicked(!add || !n.Picked);
            }
            base.OnNodeMouseClick(e);
        }

        static IEnumerable<Node> All(TreeNodeCollection nodes) =>
            nodes.OfType<Node>().SelectMany(n => new[] { n }.Concat(All(((TreeNode)n).Nodes)));

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class Node : TreeNode
    {
        string text;
        ElementStyle style;
        Image image;
        internal bool Picked;

        public Node() : this("") { }
        public Node(string text) : this(text, null) { }
        public Node(string text, ElementStyle style)
        {
            this.text = text ?? "";
            Cells = new CellCollection(this);
            Nodes = new NodeCollection(base.Nodes);
            Style = style;
            Refresh();
        }

        public new string Text { get => text; set { text = value ?? ""; Refresh(); } }
        public CellCollection Cells { get; }
        public new NodeCollection Nodes { get; }
        public new Node Parent => base.Parent as Node;
        public new bool IsSelected => Picked || base.IsSelected;
        public ElementStyle Style
        {
            get => style;
            set
            {
                style = value;
                ForeColor = value == null ? Color.Empty : value.TextColor;
                BackColor = value == null ? Color.Empty : value.BackColor;
                NodeFont = value?.Font;
            }
        }
        public Image Image { get => image; set { image = value; Attach(); } }

        internal void Refresh() =>
            base.Text = Cells.Count == 0 ? text : text + "   " + string.Join("   |   ", Cells.Select(c => c.Text));

        internal void SetPicked(bool picked)
        {
            Picked = picked;
            BackColor = picked ? SystemColors.Highlight : style?.BackColor ?? Color.Empty;
            ForeColor = picked ? SystemColors.HighlightText : style?.TextColor ?? Color.Empty;
        }

        /// <summary>Puts the node's image (and its children's) into the tree's image list once it is in a tree.</summary>
        internal void Attach()
        {
            if (TreeView is AdvTree tree && image != null)
            {
                if (tree.ImageList == null)
                {
                    tree.ImageList = new ImageList { ColorDepth = ColorDepth.Depth32Bit, ImageSize = new Size(16, 16) };
                    tree.ImageList.Images.Add("", new Bitmap(16, 16));   // shown by nodes without an image
                }
                string key = "i" + image.GetHashCode();
                if (!tree.ImageList.Images.ContainsKey(key)) tree.ImageList.Images.Add(key, image);
                ImageKey = SelectedImageKey = key;
            }
            foreach (Node child in base.Nodes) child.Attach();
        }
    }

    public class NodeCollection : IEnumerable
    {
        readonly TreeNodeCollection inner;
        internal NodeCollection(TreeNodeCollection inner) { this.inner = inner; }

        public int Add(Node node) { int i = inner.Add(node); node.Attach(); return i; }
        public Node this[int index] => (Node)inner[index];
        public int Count => inner.Count;
        public void Clear() => inner.Clear();
        public IEnumerator GetEnumerator() => inner.GetEnumerator();
    }

    public class Cell
    {
        string text;
        internal Node Owner;
        public Cell(string text) { this.text = text; }
        /// <summary>
        /// The style argument is ignored, so the cell's text shows in the node's colours.
        /// DotNetBar's Cell applies that style.
        /// </summary>
        public Cell(string text, ElementStyle style) { this.text = text; }
        public string Text { get => text; set { text = value; Owner?.Refresh(); } }
    }

    public class CellCollection : Collection<Cell>
    {
        readonly Node node;
        internal CellCollection(Node node) { this.node = node; }
        protected override void InsertItem(int index, Cell item) { item.Owner = node; base.InsertItem(index, item); node.Refresh(); }
    }

    public class ColumnHeader
    {
        public string Name { get; set; }
        public string Text { get; set; }
        public ColumnWidth Width { get; } = new ColumnWidth();
        public bool StretchToFill { get; set; }
    }

    public class ColumnWidth { public int Absolute { get; set; } }
    public class ColumnHeaderCollection : Collection<ColumnHeader> { }
    public class NodeConnector { public Color LineColor { get; set; } }

    public class AdvTreeNodeEventArgs : System.EventArgs
    {
        public AdvTreeNodeEventArgs(Node node) { Node = node; }
        public Node Node { get; }
    }
}
