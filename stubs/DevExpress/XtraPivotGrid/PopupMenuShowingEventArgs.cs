using System;
using System.ComponentModel;
using System.Drawing;
using DevExpress.Utils.Menu;

namespace DevExpress.XtraPivotGrid
{
    /// <summary>A context menu about to show; handlers add items to Menu.</summary>
    public class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(DXPopupMenu menu, Point point) { Menu = menu; Point = point; }
        public DXPopupMenu Menu { get; private set; }
        public Point Point { get; private set; }
        public bool Allow { get; set; } = true;
        public PivotGridMenuType MenuType { get; set; }
    }
}
