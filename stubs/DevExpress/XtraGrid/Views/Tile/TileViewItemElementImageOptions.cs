using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>Image placement of a tile element.</summary>
    public class TileViewItemElementImageOptions
    {
        public DevExpress.XtraEditors.TileItemContentAlignment ImageAlignment { get; set; }
        public DevExpress.XtraEditors.TileItemImageScaleMode ImageScaleMode { get; set; }
        public System.Drawing.Image Image { get; set; }
    }
}
