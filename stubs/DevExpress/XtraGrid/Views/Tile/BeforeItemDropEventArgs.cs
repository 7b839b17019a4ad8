using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Tile
{
    /// <summary>A tile dropped at a new position; Handled stops the move.</summary>
    public class BeforeItemDropEventArgs : EventArgs
    {
        public BeforeItemDropEventArgs(int rowHandle, int indexInGroup, int targetIndexInGroup) { RowHandle = rowHandle; IndexInGroup = indexInGroup; TargetIndexInGroup = targetIndexInGroup; }
        public int RowHandle { get; private set; }
        public int IndexInGroup { get; private set; }
        public int TargetIndexInGroup { get; private set; }
        public bool Handled { get; set; }
    }
}
