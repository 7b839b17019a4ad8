using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>A tile: the row it shows.</summary>
    public class TileViewItem
    {
        public TileViewItem(int rowHandle) { RowHandle = rowHandle; }
        public int RowHandle { get; private set; }
    }
}
