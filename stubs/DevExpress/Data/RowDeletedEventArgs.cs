using System;
using System.ComponentModel;

namespace DevExpress.Data
{
    /// <summary>A row that was deleted.</summary>
    public class RowDeletedEventArgs : EventArgs
    {
        public RowDeletedEventArgs(int rowHandle, object row) { RowHandle = rowHandle; Row = row; }
        public int RowHandle { get; private set; }
        public object Row { get; private set; }
    }
}
