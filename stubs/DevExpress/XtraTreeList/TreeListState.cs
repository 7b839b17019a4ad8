using System;
using System.ComponentModel;

namespace DevExpress.XtraTreeList
{
    /// <summary>What a TreeList is doing.</summary>
    public enum TreeListState { Regular, Editing, ColumnDragging, NodeDragging, Design }
}
