using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    /// <summary>State of a drawn cell.</summary>
    [Flags] public enum GridRowCellState { Default = 0, Focused = 1, Selected = 2, FocusedCell = 4, GridFocused = 8, Dirty = 16, Even = 32, Odd = 64, FocusedAndGridFocused = 9 }
}
