using System;
using System.ComponentModel;

namespace DevExpress.Data
{
    /// <summary>A row about to be deleted; Cancel keeps it.</summary>
    public class RowDeletingEventArgs : CancelEventArgs
    {
        public RowDeletingEventArgs(int rowHandle, object row) { RowHandle = rowHandle; Row = row; }
        public int RowHandle { get; private set; }
        public object Row { get; private set; }
    }
}
