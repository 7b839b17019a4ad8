using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>How focus is drawn.</summary>
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }
}
