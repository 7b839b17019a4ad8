using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>A clicked tile.</summary>
    public class TileViewItemClickEventArgs : EventArgs
    {
        public TileViewItemClickEventArgs(int rowHandle) { RowHandle = rowHandle; }
        public int RowHandle { get; private set; }
    }
}
