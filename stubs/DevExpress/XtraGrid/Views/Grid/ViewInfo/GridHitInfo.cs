using System;
using System.ComponentModel;
using System.Drawing;
using DevExpress.XtraGrid.Columns;

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    /// <summary>What lies at a point of a grid view: row, column, kind.</summary>
    public class GridHitInfo
    {
        public Point HitPoint { get; set; }
    public DevExpress.XtraGrid.Views.Base.BaseView View { get; set; }
        public int RowHandle { get; set; } = DevExpress.XtraGrid.GridControl.InvalidRowHandle;
        public GridColumn Column { get; set; }
        /// <summary>
        /// Group rows, whose handles are negative, never count as rows here, and InGroupRow stays
        /// false, unlike DevExpress.
        /// </summary>
        public bool InRow { get { return RowHandle >= 0; } }
        public bool InRowCell { get { return InRow && Column != null; } }
        public bool InColumn { get { return !InRow && Column != null; } }
        public bool InColumnPanel { get { return InColumn; } }
        public bool InGroupRow { get { return false; } }
        public bool InDataRow { get { return InRow; } }
        public bool IsValid { get { return true; } }
    }
}
