using System;
using System.Linq;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>A table view of the grid's rows.</summary>
    public class GridView : ColumnView
    {
        public GridView() { }
        public GridView(GridControl ownerGrid) { GridControl = ownerGrid; }

        public event EventHandler<RowClickEventArgs> RowClick;
        internal void RaiseRowClick(RowClickEventArgs e) { RowClick?.Invoke(this, e); }
    }
}
