using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>How a tile view edits.</summary>
    public enum TileViewEditingMode { Default, EditForm, Inplace }
}
