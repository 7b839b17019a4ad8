using System.Collections.Generic;

namespace DevExpress.XtraTreeList.Nodes
{
    /// <summary>Walks all nodes of a TreeList.</summary>
    public class TreeListNodesIterator
    {
        readonly TreeList tree;
        public TreeListNodesIterator(TreeList tree) { this.tree = tree; }
        public IEnumerable<TreeListNode> All { get { return tree.GetNodeList(); } }
    }
}
