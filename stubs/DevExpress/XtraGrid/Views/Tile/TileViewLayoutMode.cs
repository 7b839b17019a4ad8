using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>How tiles are laid out.</summary>
    public enum TileViewLayoutMode { Default, List, Kanban }
}
