using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraTreeList.Nodes
{
    /// <summary>The child nodes of a TreeList or of a node.</summary>
    public class TreeListNodes : IEnumerable<TreeListNode>
    {
        readonly TreeList tree; readonly TreeListNode owner; readonly TreeNodeCollection inner;
        internal TreeListNodes(TreeList tree, TreeListNode owner, TreeNodeCollection inner) { this.tree = tree; this.owner = owner; this.inner = inner; }

        public TreeList TreeList { get { return tree; } }
        public TreeListNode ParentNode { get { return owner; } }
        public int Count { get { return inner.Count; } }
        public TreeListNode this[int index] { get { return (TreeListNode)inner[index].Tag; } }
        public TreeListNode FirstNode { get { return Count > 0 ? this[0] : null; } }
        public TreeListNode LastNode { get { return Count > 0 ? this[Count - 1] : null; } }
        internal void Attach(TreeListNode node) { inner.Add(node.TreeNode); }
        public TreeListNode Add(object nodeData) { return tree.AppendNode(nodeData, owner); }
        public void Remove(TreeListNode node) { inner.Remove(node.TreeNode); }
        public void Clear() { inner.Clear(); }
        public int IndexOf(TreeListNode node) { return inner.IndexOf(node.TreeNode); }

        /// <summary>These nodes and all their descendants, depth first.</summary>
        internal IEnumerable<TreeListNode> All()
        {
            foreach (var n in this.ToList())
            {
                yield return n;
                foreach (var c in n.Nodes.All()) yield return c;
            }
        }
        public IEnumerator<TreeListNode> GetEnumerator() { return inner.Cast<TreeNode>().Select(t => (TreeListNode)t.Tag).ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }
}
