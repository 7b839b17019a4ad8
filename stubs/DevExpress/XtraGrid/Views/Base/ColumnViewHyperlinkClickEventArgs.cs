using System;
using System.ComponentModel;

namespace DevExpress.XtraGrid.Views.Base
{
    /// <summary>A clicked link in a row of a view.</summary>
    public class ColumnViewHyperlinkClickEventArgs : EventArgs
    {
        public ColumnViewHyperlinkClickEventArgs(int rowHandle, string link) { RowHandle = rowHandle; Link = link; }
        public int RowHandle { get; private set; }
        public string Link { get; private set; }
        public string Text { get; set; }
        public bool Handled { get; set; }
    }
}
