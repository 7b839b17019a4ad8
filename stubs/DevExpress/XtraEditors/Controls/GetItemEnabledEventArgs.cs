using System;

namespace DevExpress.XtraEditors.Controls
{
    public class GetItemEnabledEventArgs : EventArgs
    {
        public GetItemEnabledEventArgs(int index, object item) { Index = index; Item = item; }
        public int Index { get; private set; }
        public object Item { get; private set; }
        public bool Enabled { get; set; } = true;
    }
    public delegate void GetItemEnabledEventHandler(object sender, GetItemEnabledEventArgs e);
}
