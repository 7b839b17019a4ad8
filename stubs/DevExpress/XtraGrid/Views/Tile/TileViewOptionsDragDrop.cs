using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>Drag settings of a tile view.</summary>
    public class TileViewOptionsDragDrop
    {
        public bool AllowDrag { get; set; }
    }
}
