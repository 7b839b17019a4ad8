/*
 * Builds a WinForms TreeView in place of DevExpress's grid-like TreeList, which shows each column
 * in its own cell under headers: here a node shows one line of text, the display texts of its
 * visible columns joined by two spaces, and sorting, filtering, editors and the option objects
 * have no effect.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;

namespace DevExpress.XtraTreeList
{
    /// <summary>A tree of nodes with column values (shown in a TreeView); nodes come from AppendNode or from a data source with key and parent fields.</summary>
    public class TreeList : TreeView, ISupportInitialize
    {
        readonly Dictionary<int, TreeListNode> byId = new Dictionary<int, TreeListNode>();
        object dataSource; int nextId; int loading;
        TreeListNode lastFocused;

        public TreeList()
        {
            Nodes = new TreeListNodes(this, null, base.Nodes);
            Columns = new TreeListColumnCollection(this);
            HideSelection = false;
            AfterSelect += (s, e) => RaiseFocusChange();
            AfterCheck += (s, e) =>
            {
                var n = e.Node?.Tag as TreeListNode;
                if (n == null || loading > 0) return;
                if (OptionsBehavior.AllowRecursiveNodeChecking) { loading++; try { foreach (var c in n.Nodes.All()) c.Checked = n.Checked; } finally { loading--; } }
                AfterCheckNode?.Invoke(this, new NodeEventArgs(n));
            };
            DrawMode = TreeViewDrawMode.OwnerDrawText;
            DrawNode += (s, e) => PaintNode(e);
        }

        public new TreeListNodes Nodes { get; private set; }
        public TreeListColumnCollection Columns { get; private set; }
        public TreeListOptionsBehavior OptionsBehavior { get; } = new TreeListOptionsBehavior();
        public TreeListOptionsView OptionsView { get; } = new TreeListOptionsView();
        public TreeListOptionsMenu OptionsMenu { get; } = new TreeListOptionsMenu();
        public TreeListOptionsFilter OptionsFilter { get; } = new TreeListOptionsFilter();
        public TreeListOptionsSelection OptionsSelection { get; } = new TreeListOptionsSelection();
        public DevExpress.XtraEditors.Repository.RepositoryItemCollection RepositoryItems { get; } = new DevExpress.XtraEditors.Repository.RepositoryItemCollection();
        public string KeyFieldName { get; set; } = "ID";
        public string ParentFieldName { get; set; } = "ParentID";
        public string CheckBoxFieldName { get; set; }
        public object RootValue { get; set; } = 0;
        public object SelectImageList { get; set; }
        public object StateImageList { get; set; }
        public int FixedLineWidth { get; set; }
        public int TreeLevelWidth { get; set; }
        public int MinWidth { get; set; }
        public int HorzScrollStep { get; set; }
        public int TopVisibleNodeIndex { get; set; }
        public TreeListNodesIterator NodesIterator { get { return new TreeListNodesIterator(this); } }

        public event EventHandler<FocusedNodeChangedEventArgs> FocusedNodeChanged;
        public event EventHandler<CustomDrawNodeCellEventArgs> CustomDrawNodeCell;
        public event EventHandler<GetCustomNodeCellStyleEventArgs> NodeCellStyle;
        public event EventHandler<NodeEventArgs> AfterCheckNode;
        /// <summary>
        /// AfterDragNode, BeforeDragNode and CalcNodeDragImageIndex are never raised by this stub,
        /// which has no node drag and drop as DevExpress does.
        /// </summary>
        public event EventHandler<NodeEventArgs> AfterDragNode;
        public event EventHandler<BeforeDragNodeEventArgs> BeforeDragNode;
        public event EventHandler<CalcNodeDragImageIndexEventArgs> CalcNodeDragImageIndex;
        public event EventHandler<CellValueChangedEventArgs> CellValueChanged;
        public event CancelEventHandler ShowingEditor;
        public event EventHandler HiddenEditor;

        public object DataSource
        {
            get { return dataSource; }
            set { dataSource = value; LoadFromDataSource(); }
        }

        /// <summary>Builds the nodes from the data source: rows whose parent field equals another row's key become its children.</summary>
        void LoadFromDataSource()
        {
            ClearNodes();
            if (dataSource == null) return;
            var rows = DataValues.Rows(dataSource, null);
            if (Columns.Count == 0 && OptionsBehavior.AutoPopulateColumns)
                foreach (var f in DataValues.Fields(rows, dataSource)) Columns.Add(new TreeListColumn { FieldName = f, Caption = f, Visible = true });
            var byKey = new Dictionary<object, TreeListNode>();
            var pending = new List<Tuple<object, TreeListNode>>();
            BeginUnboundLoad();
            foreach (var row in rows)
            {
                var node = CreateNode(row, Columns.Select(c => DataValues.Get(row, c.FieldName)).ToArray());
                var key = DataValues.Get(row, KeyFieldName);
                if (key != null && !byKey.ContainsKey(key)) byKey[key] = node;
                pending.Add(Tuple.Create(DataValues.Get(row, ParentFieldName), node));
            }
            foreach (var p in pending)
            {
                TreeListNode parent;
                if (p.Item1 != null && byKey.TryGetValue(p.Item1, out parent) && parent != p.Item2) parent.Nodes.Attach(p.Item2);
                else Nodes.Attach(p.Item2);
            }
            EndUnboundLoad();
        }

        TreeListNode CreateNode(object row, object[] values)
        {
            var node = new TreeListNode(this, nextId++, row, values);
            byId[node.Id] = node;
            return node;
        }

        public TreeListNode AppendNode(object nodeData, TreeListNode parentNode)
        {
            var node = CreateNode(null, nodeData as object[] ?? new[] { nodeData });
            (parentNode == null ? Nodes : parentNode.Nodes).Attach(node);
            return node;
        }
        public TreeListNode AppendNode(object nodeData, int parentNodeId) { return AppendNode(nodeData, FindNodeByID(parentNodeId)); }
        public TreeListNode AppendNode(object nodeData, int parentNodeId, int imageIndex, int selectImageIndex, int stateImageIndex)
        {
            var n = AppendNode(nodeData, parentNodeId); n.ImageIndex = imageIndex; n.SelectImageIndex = selectImageIndex; n.StateImageIndex = stateImageIndex; return n;
        }
        public TreeListNode AppendNode(object nodeData, TreeListNode parentNode, object tag) { var n = AppendNode(nodeData, parentNode); n.Tag = tag; return n; }
        public TreeListNode AppendNode(object nodeData, int parentNodeId, object tag) { var n = AppendNode(nodeData, parentNodeId); n.Tag = tag; return n; }

        public void BeginUnboundLoad() { loading++; BeginUpdate(); }
        public void EndUnboundLoad() { if (loading > 0) loading--; EndUpdate(); }
        public void ClearNodes() { Nodes.Clear(); byId.Clear(); nextId = 0; }
        /// <summary>
        /// ForceInitialize and BestFitColumns do nothing in this stub, where DevExpress builds the
        /// control and resizes columns to fit their content.
        /// </summary>
        public void ForceInitialize() { }
        public void BestFitColumns() { }
        public void RefreshDataSource() { LoadFromDataSource(); }
        public void BeginInit() { }
        public void EndInit() { }
        /// <summary>
        /// ShowEditor and HideEditor only raise ShowingEditor and HiddenEditor; unlike DevExpress,
        /// no in-place editor opens, and a Cancel set by a ShowingEditor handler is ignored.
        /// </summary>
        public void ShowEditor() { ShowingEditor?.Invoke(this, new CancelEventArgs()); }
        public void HideEditor() { HiddenEditor?.Invoke(this, EventArgs.Empty); }
        public void PostEditor() { }
        public void MoveFirst() { FocusedNode = Nodes.FirstNode; }
        public void SelectNode(TreeListNode node) { FocusedNode = node; }
        public void SetFocusedNode(TreeListNode node) { FocusedNode = node; }
        /// <summary>
        /// Always Regular here, even during a load or an edit, unlike DevExpress.
        /// </summary>
        public TreeListState State { get { return TreeListState.Regular; } }
        public void ClearSelection() { SelectedNode = null; }
        public TreeListNode FindNode(Predicate<TreeListNode> match) { return GetNodeList().FirstOrDefault(n => match(n)); }
        public void CloseEditor() { }
        public void EndCurrentEdit() { }
        /// <summary>Writes the nodes (indented by level) and their visible column values as delimited text.</summary>
        public void ExportToXlsx(string filePath, object options = null)
        {
            // Unlike DevExpress, which writes an XLSX workbook, this writes plain comma-separated
            // text to the given path and ignores options: a header line of column captions, then
            // one line per node indented two spaces per level, with values not quoted.
            var cols = Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList();
            using (var w = new System.IO.StreamWriter(filePath))
            {
                w.WriteLine(string.Join(",", cols.Select(c => c.ToString())));
                foreach (var n in GetNodeList()) w.WriteLine(new string(' ', n.Level * 2) + string.Join(",", cols.Select(c => n.GetDisplayText(c))));
            }
        }
        public void CheckAll() { foreach (var n in GetNodeList()) n.Checked = true; }
        public void UncheckAll() { foreach (var n in GetNodeList()) n.Checked = false; }

        public TreeListNode FocusedNode
        {
            get { return SelectedNode?.Tag as TreeListNode; }
            set { SelectedNode = value?.TreeNode; RaiseFocusChange(); }
        }
        void RaiseFocusChange()
        {
            var now = FocusedNode;
            if (now == lastFocused) return;
            var old = lastFocused; lastFocused = now;
            FocusedNodeChanged?.Invoke(this, new FocusedNodeChangedEventArgs(old, now));
        }

        public TreeListNode FindNodeByID(int nodeId) { TreeListNode n; return byId.TryGetValue(nodeId, out n) && n.TreeNode.TreeView == this ? n : null; }
        public TreeListNode FindNodeByFieldValue(string fieldName, object value)
        {
            return GetNodeList().FirstOrDefault(n => CriteriaEquals(n.GetValue(fieldName), value));
        }
        public TreeListNode FindNodeByKeyID(object keyValue) { return FindNodeByFieldValue(KeyFieldName, keyValue); }
        static bool CriteriaEquals(object a, object b) { return Equals(a, b) || (a != null && b != null && a.ToString() == b.ToString()); }

        /// <summary>All nodes, depth first.</summary>
        public List<TreeListNode> GetNodeList() { return Nodes.All().ToList(); }
        public List<TreeListNode> GetAllCheckedNodes() { return GetNodeList().Where(n => n.Checked).ToList(); }
        public object GetRow(int nodeId) { return FindNodeByID(nodeId)?.Row; }
        public object GetDataRecordByNode(TreeListNode node) { return node?.Row; }
        public TreeListHitInfo CalcHitInfo(System.Drawing.Point pt)
        {
            var tn = GetNodeAt(pt);
            return new TreeListHitInfo { Node = tn?.Tag as TreeListNode, HitPoint = pt };
        }

        /// <summary>Paints a node's text with the colours the NodeCellStyle/CustomDrawNodeCell handlers give.</summary>
        void PaintNode(DrawTreeNodeEventArgs e)
        {
            var node = e.Node?.Tag as TreeListNode;
            if (node == null || (NodeCellStyle == null && CustomDrawNodeCell == null)) { e.DrawDefault = true; return; }
            var col = Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).FirstOrDefault();
            var style = new GetCustomNodeCellStyleEventArgs(node, col);
            NodeCellStyle?.Invoke(this, style);
            var draw = new CustomDrawNodeCellEventArgs(node, col, e.Graphics, e.Bounds, e.Node.Text);
            CustomDrawNodeCell?.Invoke(this, draw);
            if (draw.Handled) return;
            var a = draw.Appearance.ForeColor.IsEmpty && draw.Appearance.Font == null && draw.Appearance.BackColor.IsEmpty ? style.Appearance : draw.Appearance;
            bool selected = (e.State & TreeNodeStates.Selected) != 0;
            var back = selected ? System.Drawing.SystemColors.Highlight : (a.BackColor.IsEmpty ? BackColor : a.BackColor);
            var fore = selected ? System.Drawing.SystemColors.HighlightText : (a.ForeColor.IsEmpty ? ForeColor : a.ForeColor);
            using (var b = new System.Drawing.SolidBrush(back)) e.Graphics.FillRectangle(b, e.Bounds);
            TextRenderer.DrawText(e.Graphics, draw.CellText, a.Font ?? Font, e.Bounds, fore, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
        }

        internal int ValueIndex(string fieldName)
        {
            for (int i = 0; i < Columns.Count; i++) if (string.Equals(Columns[i].FieldName, fieldName, StringComparison.OrdinalIgnoreCase)) return i;
            return -1;
        }
        internal void RaiseCellValueChanged(TreeListNode node, TreeListColumn column, object value)
        {
            if (loading == 0) CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(node, column, value));
        }

        /// <summary>Text of a node: its visible columns' values (the first value when there are no columns).</summary>
        internal string NodeText(TreeListNode node)
        {
            var cols = Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToList();
            if (cols.Count == 0) return Convert.ToString(node.GetValue(0));
            return string.Join("  ", cols.Select(c => node.GetDisplayText(c)));
        }
    }
}
