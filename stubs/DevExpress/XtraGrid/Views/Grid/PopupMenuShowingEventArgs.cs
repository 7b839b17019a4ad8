using System;
using System.ComponentModel;
using System.Drawing;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid.Views.Grid
{
    /// <summary>A context menu about to show over a point of the view.</summary>
    public class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(GridHitInfo hitInfo, Point point, DevExpress.XtraGrid.Menu.GridViewMenu menu) { HitInfo = hitInfo; Point = point; Menu = menu; }
    public DevExpress.XtraGrid.Menu.GridViewMenu Menu { get; set; }
        public GridHitInfo HitInfo { get; private set; }
        public Point Point { get; private set; }
        public bool Allow { get; set; } = true;
        public GridMenuType MenuType { get; set; }
    }
}
