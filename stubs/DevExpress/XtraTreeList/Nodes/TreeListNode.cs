/*
 * Each node wraps a WinForms TreeNode that carries the node in its Tag, and parent, siblings,
 * level, expansion and check state are read from that TreeNode, unlike the DevExpress node.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.XtraTreeList.Columns;

namespace DevExpress.XtraTreeList.Nodes
{
    /// <summary>A node of a TreeList: an id, column values (or a data row), child nodes and a check state.</summary>
    public class TreeListNode
    {
        object[] values;
        object tag;
        internal readonly TreeNode TreeNode;

        internal TreeListNode(TreeList treeList, int id, object row, object[] values)
        {
            TreeList = treeList; Id = id; Row = row; this.values = values;
            TreeNode = new TreeNode { Tag = this };
            Nodes = new TreeListNodes(treeList, this, TreeNode.Nodes);
            TreeNode.Text = treeList.NodeText(this);
        }

        public TreeList TreeList { get; private set; }
        public int Id { get; private set; }
        internal object Row { get; private set; }
        public TreeListNodes Nodes { get; private set; }
        public TreeListNode ParentNode { get { return TreeNode.Parent?.Tag as TreeListNode; } }
        public TreeListNode RootNode { get { var n = this; while (n.ParentNode != null) n = n.ParentNode; return n; } }
        public TreeListNode FirstNode { get { return Nodes.FirstNode; } }
        public TreeListNode LastNode { get { return Nodes.LastNode; } }
        public TreeListNode NextNode { get { return TreeNode.NextNode?.Tag as TreeListNode; } }
        public TreeListNode PrevNode { get { return TreeNode.PrevNode?.Tag as TreeListNode; } }
        public int Level { get { return TreeNode.Level; } }
        public bool HasChildren { get { return Nodes.Count > 0; } }
        public object Tag { get { return tag ?? Row; } set { tag = value; } }
        public bool Expanded { get { return TreeNode.IsExpanded; } set { if (value) TreeNode.Expand(); else TreeNode.Collapse(); } }
        public bool Checked { get { return TreeNode.Checked; } set { TreeNode.Checked = value; } }
        /// <summary>
        /// Only Checked and Unchecked exist here: the getter never gives Indeterminate, and setting
        /// Indeterminate checks the node, whereas DevExpress keeps a three-state check.
        /// </summary>
        public CheckState CheckState { get { return Checked ? CheckState.Checked : CheckState.Unchecked; } set { Checked = value != CheckState.Unchecked; } }
        public bool Selected { get { return TreeList.FocusedNode == this; } set { if (value) TreeList.FocusedNode = this; } }
        /// <summary>
        /// Only stored: a node with Visible false still shows in this stub, while DevExpress hides
        /// it.
        /// </summary>
        public bool Visible { get; set; } = true;
        public bool Focused { get { return Selected; } }
        public int ImageIndex { get { return TreeNode.ImageIndex; } set { TreeNode.ImageIndex = value; } }
        public int SelectImageIndex { get { return TreeNode.SelectedImageIndex; } set { TreeNode.SelectedImageIndex = value; } }
        public int StateImageIndex { get { return TreeNode.StateImageIndex; } set { TreeNode.StateImageIndex = value; } }

        public object GetValue(int columnIndex)
        {
            if (Row != null && columnIndex >= 0 && columnIndex < TreeList.Columns.Count) return DataValues.Get(Row, TreeList.Columns[columnIndex].FieldName);
            return values != null && columnIndex >= 0 && columnIndex < values.Length ? values[columnIndex] : null;
        }
        public object GetValue(TreeListColumn column) { return column == null ? null : GetValue(column.AbsoluteIndex); }
        public object GetValue(string fieldName)
        {
            int i = TreeList.ValueIndex(fieldName);
            if (i >= 0) return GetValue(i);
            return Row != null ? DataValues.Get(Row, fieldName) : null;
        }
        public object GetValue(object column)
        {
            if (column is TreeListColumn c) return GetValue(c);
            if (column is string s) return GetValue(s);
            return GetValue(Convert.ToInt32(column));
        }
        public object this[object column] { get { return GetValue(column); } set { SetValue(column, value); } }

        public void SetValue(object column, object value)
        {
            var col = column as TreeListColumn ?? (column is string s ? TreeList.Columns.ColumnByFieldName(s) : (column is int i && i < TreeList.Columns.Count ? TreeList.Columns[i] : null));
            int index = col != null ? col.AbsoluteIndex : (column is int k ? k : -1);
            if (Row != null && col != null) DataValues.Set(Row, col.FieldName, value);
            else if (index >= 0)
            {
                if (values == null || values.Length <= index) Array.Resize(ref values, index + 1);
                values[index] = value;
            }
            TreeNode.Text = TreeList.NodeText(this);
            TreeList.RaiseCellValueChanged(this, col, value);
        }

        public string GetDisplayText(object column)
        {
            var v = GetValue(column);
            var col = column as TreeListColumn ?? (column is string s ? TreeList.Columns.ColumnByFieldName(s) : null);
            if (v == null) return "";
            var f = col?.Format.FormatString;
            return string.IsNullOrEmpty(f) ? Convert.ToString(v) : (f.Contains("{0") ? string.Format(f, v) : (v is IFormattable fm ? fm.ToString(f, null) : v.ToString()));
        }

        public bool HasAsParent(TreeListNode node) { for (var p = ParentNode; p != null; p = p.ParentNode) if (p == node) return true; return false; }
        public void Collapse() { TreeNode.Collapse(); }
        public void Expand() { TreeNode.Expand(); }
        public void ExpandAll() { TreeNode.ExpandAll(); }
        public void CheckAll() { Checked = true; foreach (var n in Nodes.All()) n.Checked = true; }
        public void UncheckAll() { Checked = false; foreach (var n in Nodes.All()) n.Checked = false; }
    }
}
