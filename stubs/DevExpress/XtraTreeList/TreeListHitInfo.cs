using System;
using System.ComponentModel;
using DevExpress.XtraTreeList.Nodes;

namespace DevExpress.XtraTreeList
{
    /// <summary>What lies at a point of a TreeList.</summary>
    public class TreeListHitInfo
    {
        public TreeListNode Node { get; set; }
    /// <summary>
    /// Only Empty or Cell here, unlike DevExpress's finer hit areas.
    /// </summary>
    public HitInfoType HitInfoType { get { return Node == null ? HitInfoType.Empty : HitInfoType.Cell; } }
        public DevExpress.XtraTreeList.Columns.TreeListColumn Column { get; set; }
        public System.Drawing.Point HitPoint { get; set; }
        public bool InRow { get { return Node != null; } }
        public bool InRowCell { get { return Node != null; } }
    }
}
