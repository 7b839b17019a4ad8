using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>A clicked tile.</summary>
    public class TileViewItemClickEventArgs : EventArgs
    {
        public TileViewItemClickEventArgs(int rowHandle) { RowHandle = rowHandle; Item = new TileViewItem(rowHandle); }
    public TileViewItem Item { get; private set; }
        public int RowHandle { get; private set; }
    }
}
