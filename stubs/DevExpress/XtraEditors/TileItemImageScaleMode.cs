using System;
using System.ComponentModel;

namespace DevExpress.XtraEditors
{
    /// <summary>How a tile image is scaled.</summary>
    public enum TileItemImageScaleMode { Default, NoScale, Stretch, ZoomInside, ZoomOutside, Squeeze, StretchHorizontal, StretchVertical }
}
