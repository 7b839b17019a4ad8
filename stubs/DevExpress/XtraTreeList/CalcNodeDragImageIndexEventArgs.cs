using System;
using System.ComponentModel;
using DevExpress.XtraTreeList.Nodes;

namespace DevExpress.XtraTreeList
{
    /// <summary>The drag image for a node under the mouse.</summary>
    public class CalcNodeDragImageIndexEventArgs : NodeEventArgs
    {
        public CalcNodeDragImageIndexEventArgs(TreeListNode node, System.Drawing.Point pt) : base(node) { PtClient = pt; }
        public System.Drawing.Point PtClient { get; private set; }
        public int ImageIndex { get; set; } = -1;
        public System.Windows.Forms.DragEventArgs DragArgs { get; set; }
    }
}
