// Stand-in for Infragistics.Win.UltraWinTree: the tree control on a WinForms TreeView, with keyed
// nodes, multiple selection, per-node overrides (expansion indicator, images) and the events the
// parts handle. Only the members parts 014, 040 and 042 use.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win;

namespace Infragistics.Win.UltraWinTree
{
    public enum SelectType { Default, Single, Extended }
    public enum ShowExpansionIndicator { Default, Always, Never, CheckOnDisplay }
    public enum ViewStyle { Default, Office2007 }
    public enum SortType { Default, None, Ascending, Descending }
    public enum SelectionBehavior { Default, DragAndDrop }

    /// <summary>Settings for the whole tree (UltraTree.Override) or one node (UltraTreeNode.Override).</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class Override
    {
        internal Action Changed;
        DefaultableBoolean labelEdit;
        int itemHeight;
        SortType sort;
        ShowExpansionIndicator showExpansionIndicator;

        /// <summary>
        /// The Allow flags are only stored, and nothing here copies, cuts, pastes or deletes nodes.
        /// In Infragistics these flags govern those actions on nodes.
        /// </summary>
        public DefaultableBoolean AllowCopy { get; set; }
        public DefaultableBoolean AllowCut { get; set; }
        public DefaultableBoolean AllowDelete { get; set; }
        public DefaultableBoolean AllowPaste { get; set; }
        public SelectType SelectionType { get; set; }
        public int ItemHeight { get => itemHeight; set { itemHeight = value; Changed?.Invoke(); } }
        public DefaultableBoolean LabelEdit { get => labelEdit; set { labelEdit = value; Changed?.Invoke(); } }
        public SortType Sort { get => sort; set { sort = value; Changed?.Invoke(); } }
        public ShowExpansionIndicator ShowExpansionIndicator { get => showExpansionIndicator; set { showExpansionIndicator = value; Changed?.Invoke(); } }
        /// <summary>
        /// On the tree-wide Override these appearances are never wired to Changed, and UpdateView
        /// reads only a node's own Override. As a result their images show on no node in this stub,
        /// while Infragistics applies them to every node.
        /// </summary>
        public NodeAppearance NodeAppearance { get; } = new NodeAppearance();
        public NodeAppearance ExpandedNodeAppearance { get; } = new NodeAppearance();
    }

    /// <summary>A node's appearance: Image is an index (or key) into the tree's ImageList, or an Image.</summary>
    public class NodeAppearance : Appearance
    {
        internal Action Changed;
        object image;
        public new object Image { get => image; set { image = value; Changed?.Invoke(); } }
    }

    public class UltraTreeNode : TreeNode
    {
        Override nodeOverride;
        readonly TreeNodesCollection nodes;

        public UltraTreeNode() { nodes = new TreeNodesCollection(base.Nodes); LeftImages = new NodeImages(this); }
        public UltraTreeNode(string key, string text) : this() { Key = key; Text = text; }

        public string Key { get => Name; set => Name = value ?? ""; }
        public object DataKey { get; set; }
        public new TreeNodesCollection Nodes => nodes;
        public new UltraTreeNode Parent => base.Parent as UltraTreeNode;
        public bool HasNodes => nodes.Count > 0;
        internal UltraTree Control => TreeView as UltraTree;
        public NodeImages LeftImages { get; }

        public Override Override
        {
            get
            {
                if (nodeOverride == null)
                {
                    nodeOverride = new Override();
                    nodeOverride.Changed = UpdateView;
                    nodeOverride.NodeAppearance.Changed = UpdateView;
                    nodeOverride.ExpandedNodeAppearance.Changed = UpdateView;
                }
                return nodeOverride;
            }
        }

        /// <summary>Expanding a node without children first raises BeforeExpand, so that a handler
        /// that loads children on demand can add them; it expands only when it then has some.</summary>
        public bool Expanded
        {
            get => IsExpanded;
            set
            {
                if (!value) Collapse();
                else if (base.Nodes.Count == 0 && Control != null) Control.ExpandOnDemand(this);
                else Expand();
            }
        }

        public bool Selected
        {
            get => Control != null && Control.SelectedNodes.Contains(this);
            set { if (Control != null) Control.SetSelected(this, value); }
        }

        public void BringIntoView() => EnsureVisible();

        internal ShowExpansionIndicator Indicator =>
            nodeOverride != null && nodeOverride.ShowExpansionIndicator != ShowExpansionIndicator.Default
                ? nodeOverride.ShowExpansionIndicator
                : Control?.Override.ShowExpansionIndicator ?? ShowExpansionIndicator.Default;

        internal void UpdateViewDeep()
        {
            UpdateView();
            foreach (UltraTreeNode child in nodes) child.UpdateViewDeep();
        }

        /// <summary>Shows the node's image and, for an indicator of Always on a collapsed node
        /// without children, a placeholder child so the TreeView draws the expansion sign.</summary>
        internal void UpdateView()
        {
            UltraTree tree = Control;
            if (tree == null) return;
            object img = LeftImages.Count > 0 ? LeftImages[0] : null;
            if (img == null && nodeOverride != null)
                img = IsExpanded && nodeOverride.ExpandedNodeAppearance.Image != null ? nodeOverride.ExpandedNodeAppearance.Image : nodeOverride.NodeAppearance.Image;
            tree.ShowImage(this, img);
            bool wantPlaceholder = Indicator == ShowExpansionIndicator.Always && nodes.Count == 0 && !IsExpanded;
            TreeNode placeholder = null;
            foreach (TreeNode n in base.Nodes) if (!(n is UltraTreeNode)) placeholder = n;
            if (wantPlaceholder && placeholder == null) base.Nodes.Add(new TreeNode());
            if (!wantPlaceholder && placeholder != null) placeholder.Remove();
        }

        internal bool LabelEditAllowed => nodeOverride == null || nodeOverride.LabelEdit != DefaultableBoolean.False;
    }

    /// <summary>The images drawn left of a node's text; the first is shown in the TreeView.</summary>
    public class NodeImages
    {
        readonly UltraTreeNode owner;
        readonly List<object> items = new List<object>();
        internal NodeImages(UltraTreeNode owner) { this.owner = owner; }
        public object Tag { get; set; }
        public int Count => items.Count;
        public object this[int index] => items[index];
        /// <summary>
        /// Only the first image is drawn, through the TreeView's single node image. Infragistics
        /// draws each left image side by side.
        /// </summary>
        public int Add(object image) { items.Add(image); owner.UpdateView(); return items.Count - 1; }
        public void Remove(object image) { items.Remove(image); owner.UpdateView(); }
    }

    /// <summary>The child nodes of a tree or node, keyed; placeholder children are not counted.</summary>
    public class TreeNodesCollection : IEnumerable
    {
        readonly TreeNodeCollection inner;
        internal TreeNodesCollection(TreeNodeCollection inner) { this.inner = inner; }

        List<UltraTreeNode> Items
        {
            get
            {
                var l = new List<UltraTreeNode>();
                foreach (TreeNode n in inner) if (n is UltraTreeNode u) l.Add(u);
                return l;
            }
        }

        public int Count => Items.Count;
        public UltraTreeNode this[int index] => Items[index];
        public UltraTreeNode this[string key] { get { foreach (var n in Items) if (n.Key == key) return n; return null; } }

        public UltraTreeNode Add(string key, string text) => Add(new UltraTreeNode(key, text));

        public UltraTreeNode Add(UltraTreeNode node)
        {
            foreach (TreeNode n in inner) if (!(n is UltraTreeNode)) { n.Remove(); break; }
            inner.Add(node);
            node.UpdateViewDeep();
            return node;
        }

        public void Clear()
        {
            var tree = inner.Count > 0 ? inner[0].TreeView as UltraTree : null;
            inner.Clear();
            tree?.SelectedNodes.RemoveDetached();
        }

        public NodeEnumerator GetEnumerator() => new NodeEnumerator(Items);
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class NodeEnumerator : IEnumerator
    {
        readonly List<UltraTreeNode> items;
        int pos = -1;
        internal NodeEnumerator(List<UltraTreeNode> items) { this.items = items; }
        public UltraTreeNode Current => items[pos];
        object IEnumerator.Current => Current;
        public bool MoveNext() => ++pos < items.Count;
        public void Reset() => pos = -1;
    }

    public class SelectedNodesCollection : IEnumerable
    {
        internal readonly List<UltraTreeNode> Items = new List<UltraTreeNode>();
        readonly UltraTree tree;
        internal SelectedNodesCollection(UltraTree tree) { this.tree = tree; }
        internal SelectedNodesCollection(IEnumerable<UltraTreeNode> nodes) { Items.AddRange(nodes); }

        public int Count => Items.Count;
        public UltraTreeNode this[int index] => Items[index];
        public bool Contains(UltraTreeNode node) => Items.Contains(node);
        public void Clear() { var old = Items.ToArray(); Items.Clear(); foreach (var n in old) tree?.PaintSelected(n, false); }
        internal void RemoveDetached() => Items.RemoveAll(n => n.TreeView == null);
        public NodeEnumerator GetEnumerator() => new NodeEnumerator(new List<UltraTreeNode>(Items));
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class CancelableNodeEventArgs : CancelEventArgs
    {
        public CancelableNodeEventArgs(UltraTreeNode node) { TreeNode = node; }
        public UltraTreeNode TreeNode { get; }
    }

    public class SelectEventArgs : EventArgs
    {
        public SelectEventArgs(SelectedNodesCollection newSelections) { NewSelections = newSelections; }
        public SelectedNodesCollection NewSelections { get; }
    }

    public delegate void BeforeNodeChangedEventHandler(object sender, CancelableNodeEventArgs e);
    public delegate void AfterNodeSelectEventHandler(object sender, SelectEventArgs e);

    /// <summary>The part of the tree under a point that toggles a node's expansion.</summary>
    public class ExpansionIndicatorUIElement : UIElement
    {
        public ExpansionIndicatorUIElement(Control control, Rectangle rect) : base(control, rect) { }
    }

    class TreeUIElement : UIElement
    {
        public TreeUIElement(UltraTree tree) : base(tree, tree.ClientRectangle) { }
        /// <summary>
        /// Hit testing here knows only the expansion sign and the client area. Infragistics returns
        /// the deepest element under the point, such as a node's text or image.
        /// </summary>
        public override UIElement ElementFromPoint(Point point)
        {
            var tree = (TreeView)Control;
            var hit = tree.HitTest(point);
            if (hit.Node != null && hit.Location == TreeViewHitTestLocations.PlusMinus)
                return new ExpansionIndicatorUIElement(tree, new Rectangle(point, new Size(1, 1)));
            return tree.ClientRectangle.Contains(point) ? new UIElement(tree, tree.ClientRectangle) : null;
        }
    }

    public class UltraTree : TreeView, ISupportInitialize
    {
        readonly TreeNodesCollection nodes;
        Override treeOverride;
        int updating;
        bool selectingInCode;

        public UltraTree()
        {
            nodes = new TreeNodesCollection(base.Nodes);
            SelectedNodes = new SelectedNodesCollection(this);
            Override = new Override();
            HideSelection = false;
        }

        public new TreeNodesCollection Nodes => nodes;
        public SelectedNodesCollection SelectedNodes { get; }
        /// <summary>
        /// ImagePadding, ViewStyle and SelectionBehavior are only stored in this stub. Infragistics
        /// uses them for image spacing, the drawn style and drag selection.
        /// </summary>
        public int ImagePadding { get; set; }
        public ViewStyle ViewStyle { get; set; }
        public SelectionBehavior SelectionBehavior { get; set; }
        public bool IsUpdating => updating > 0;
        public UIElement UIElement => new TreeUIElement(this);

        public new UIElementBorderStyle BorderStyle
        {
            // Every border style other than None becomes FixedSingle and reads back as Solid.
            // Infragistics returns the style that was set.
            get => base.BorderStyle == System.Windows.Forms.BorderStyle.None ? UIElementBorderStyle.None : UIElementBorderStyle.Solid;
            set => base.BorderStyle = value == UIElementBorderStyle.None ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle;
        }

        public Override Override
        {
            get => treeOverride;
            set { treeOverride = value ?? new Override(); treeOverride.Changed = ApplyOverride; ApplyOverride(); }
        }

        void ApplyOverride()
        {
            if (treeOverride.ItemHeight > 0) ItemHeight = treeOverride.ItemHeight;
            LabelEdit = treeOverride.LabelEdit == DefaultableBoolean.True;
            switch (treeOverride.Sort)
            {
                case SortType.Ascending: TreeViewNodeSorter = new TextComparer(1); Sort(); break;
                case SortType.Descending: TreeViewNodeSorter = new TextComparer(-1); Sort(); break;
                case SortType.None: TreeViewNodeSorter = null; break;
            }
        }

        sealed class TextComparer : IComparer
        {
            readonly int sign;
            public TextComparer(int sign) { this.sign = sign; }
            public int Compare(object x, object y) => sign * string.Compare(((TreeNode)x).Text, ((TreeNode)y).Text, StringComparison.CurrentCulture);
        }

        public new void BeginUpdate() { updating++; base.BeginUpdate(); }
        public new void EndUpdate() { if (updating > 0) updating--; base.EndUpdate(); }
        public void BeginInit() { }
        public void EndInit() { }

        public UltraTreeNode GetNodeByKey(string key)
        {
            if (string.IsNullOrEmpty(key)) return null;
            foreach (TreeNode n in base.Nodes.Find(key, true)) if (n is UltraTreeNode u) return u;
            return null;
        }

        public UltraTreeNode GetNodeFromPoint(Point point) => GetNodeAt(point) as UltraTreeNode;

        public new event BeforeNodeChangedEventHandler BeforeExpand;
        public new event AfterNodeSelectEventHandler AfterSelect;

        protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
        {
            base.OnBeforeExpand(e);
            if (e.Node is UltraTreeNode node && node != askedForChildren)
            {
                var args = new CancelableNodeEventArgs(node);
                BeforeExpand?.Invoke(this, args);
                e.Cancel = args.Cancel;
            }
        }

        UltraTreeNode askedForChildren;   // the node whose BeforeExpand was raised before it had children

        /// <summary>Expands a node without children: BeforeExpand first, so that a handler can load
        /// them on demand; the TreeView's own BeforeExpand that follows is not raised again.</summary>
        internal void ExpandOnDemand(UltraTreeNode node)
        {
            var args = new CancelableNodeEventArgs(node);
            BeforeExpand?.Invoke(this, args);
            if (args.Cancel || node.Nodes.Count == 0) return;
            askedForChildren = node;
            try { node.Expand(); } finally { askedForChildren = null; }
        }

        protected override void OnBeforeLabelEdit(NodeLabelEditEventArgs e)
        {
            if (e.Node is UltraTreeNode node && !node.LabelEditAllowed) e.CancelEdit = true;
            base.OnBeforeLabelEdit(e);
        }

        protected override void OnAfterExpand(TreeViewEventArgs e) { base.OnAfterExpand(e); (e.Node as UltraTreeNode)?.UpdateView(); }
        protected override void OnAfterCollapse(TreeViewEventArgs e) { base.OnAfterCollapse(e); (e.Node as UltraTreeNode)?.UpdateView(); }

        protected override void OnAfterSelect(TreeViewEventArgs e)
        {
            base.OnAfterSelect(e);
            if (selectingInCode || !(e.Node is UltraTreeNode node)) return;
            // Extended selection here grows only by Ctrl-click, and Shift selects no range.
            // Infragistics extended selection selects a range with Shift.
            bool extend = Override.SelectionType == SelectType.Extended && (ModifierKeys & Keys.Control) != 0;
            if (!extend) SelectedNodes.Clear();
            SetSelected(node, true);
        }

        internal void SetSelected(UltraTreeNode node, bool selected)
        {
            if (selected == SelectedNodes.Contains(node)) return;
            if (selected)
            {
                if (Override.SelectionType != SelectType.Extended) SelectedNodes.Clear();
                SelectedNodes.Items.Add(node);
                selectingInCode = true;
                try { SelectedNode = node; } finally { selectingInCode = false; }
            }
            else SelectedNodes.Items.Remove(node);
            PaintSelected(node, selected);
            if (selected) AfterSelect?.Invoke(this, new SelectEventArgs(new SelectedNodesCollection(SelectedNodes.Items)));
        }

        /// <summary>Selected nodes other than the TreeView's own selected node are drawn highlighted.</summary>
        internal void PaintSelected(UltraTreeNode node, bool selected)
        {
            node.BackColor = selected && node != SelectedNode ? SystemColors.Highlight : Color.Empty;
            node.ForeColor = selected && node != SelectedNode ? SystemColors.HighlightText : Color.Empty;
            foreach (var n in SelectedNodes.Items)
                if (n != SelectedNode) { n.BackColor = SystemColors.Highlight; n.ForeColor = SystemColors.HighlightText; }
                else { n.BackColor = Color.Empty; n.ForeColor = Color.Empty; }
        }

        /// <summary>Shows an image object or an ImageList index/key as the node's TreeView image.</summary>
        internal void ShowImage(UltraTreeNode node, object img)
        {
            if (img is Image image)
            {
                if (ImageList == null) ImageList = new ImageList { ColorDepth = ColorDepth.Depth32Bit, ImageSize = new Size(16, 16) };
                string key = "img" + System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(image);
                if (!ImageList.Images.ContainsKey(key)) ImageList.Images.Add(key, image);
                node.ImageKey = node.SelectedImageKey = key;
            }
            else if (img is int index) node.ImageIndex = node.SelectedImageIndex = index;
            else if (img is string s) node.ImageKey = node.SelectedImageKey = s;
        }
    }
}
