using System;
using System.ComponentModel;
using System.Drawing;
using DevExpress.XtraGrid.Columns;

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>An element of a tile template: a column's value or a fixed text at a cell of the tile.</summary>
    public class TileViewItemElement
    {
        public GridColumn Column { get; set; }
    public string Name { get; set; }
    public int AnchorElementIndex { get; set; } = -1;
        public string Text { get; set; } = "";
        public int RowIndex { get; set; }
        public int ColumnIndex { get; set; }
        public DevExpress.XtraEditors.TileItemContentAlignment TextAlignment { get; set; }
        public DevExpress.XtraEditors.TileItemContentAlignment AnchorAlignment { get; set; }
        public TileViewItemElementImageOptions ImageOptions { get; } = new TileViewItemElementImageOptions();
        public TileItemElementAppearances Appearance { get; } = new TileItemElementAppearances();
    }
}
