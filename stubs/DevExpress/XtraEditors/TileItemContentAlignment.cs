using System;
using System.ComponentModel;

namespace DevExpress.XtraEditors
{
    /// <summary>Where tile content is placed.</summary>
    public enum TileItemContentAlignment { Default, TopLeft, TopCenter, TopRight, MiddleLeft, MiddleCenter, MiddleRight, BottomLeft, BottomCenter, BottomRight, Manual }
}
