using System;
using System.ComponentModel;
using DevExpress.Utils.Menu;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraGrid.Menu
{
    /// <summary>A context menu of a grid view.</summary>
    public class GridViewMenu : DXPopupMenu
    {
        public GridViewMenu(GridView view) { View = view; }
        public GridView View { get; private set; }
        /// <summary>Shows the menu at a point of the view's grid control.</summary>
        public void Show(System.Drawing.Point pos) { Show(View.GridControl, pos); }
    }
}
