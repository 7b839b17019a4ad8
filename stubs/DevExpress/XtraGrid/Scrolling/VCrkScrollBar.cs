using System;
using System.Windows.Forms;

namespace DevExpress.XtraGrid.Scrolling
{
    // The grid's vertical scroll bar: Value is the first row the grid's table shows.
    public class VCrkScrollBar : VScrollBar
    {
        readonly DataGridView rows;
        internal VCrkScrollBar(DataGridView rows) { this.rows = rows; Visible = false; }
        public new int Value
        {
            get { return Math.Max(0, rows.FirstDisplayedScrollingRowIndex); }
            set { if (value >= 0 && value < rows.RowCount && rows.Rows[value].Visible) rows.FirstDisplayedScrollingRowIndex = value; }
        }
    }
}
