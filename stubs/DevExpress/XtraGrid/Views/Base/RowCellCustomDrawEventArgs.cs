using System;
using System.ComponentModel;
using System.Drawing;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>A cell being painted.</summary>
    public class RowCellCustomDrawEventArgs : EventArgs
    {
        public RowCellCustomDrawEventArgs(int rowHandle, GridColumn column, object cellValue, string displayText, Rectangle bounds, Graphics graphics, AppearanceObject appearance, Action defaultDraw = null)
        { RowHandle = rowHandle; Column = column; CellValue = cellValue; DisplayText = displayText; Bounds = bounds; Graphics = graphics; Appearance = appearance; this.defaultDraw = defaultDraw; Cache = new DevExpress.Utils.Drawing.GraphicsCache(graphics); Cell = new DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo { RowHandle = rowHandle, Column = column, Bounds = bounds, CellValue = cellValue }; }
    /// <summary>
    /// Null unless one is passed in, and then DefaultDraw paints nothing, unlike DevExpress, where
    /// DefaultDraw always paints the cell the default way.
    /// </summary>
    readonly Action defaultDraw;
    public DevExpress.Utils.Drawing.GraphicsCache Cache { get; private set; }
    public object Cell { get; private set; }
    /// <summary>Paints the cell the default way now; handlers then draw over it.</summary>
    public void DefaultDraw() { defaultDraw?.Invoke(); Handled = true; }
        public int RowHandle { get; private set; }
        public GridColumn Column { get; private set; }
        public object CellValue { get; private set; }
        public string DisplayText { get; set; }
        public Rectangle Bounds { get; private set; }
        public Graphics Graphics { get; private set; }
        public AppearanceObject Appearance { get; private set; }
        public bool Handled { get; set; }
    }
}
