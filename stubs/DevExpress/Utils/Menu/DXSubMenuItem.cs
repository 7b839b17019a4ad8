using System;

namespace DevExpress.Utils.Menu
{
    // Menu item opening a sub-menu of Items.
    public class DXSubMenuItem : DXMenuItem
    {
        public DXSubMenuItem() { Items = new DXMenuItemCollection(this); }
        public DXSubMenuItem(string caption) : this() { Caption = caption; }
        public DXSubMenuItem(string caption, EventHandler click) : this(caption) { if (click != null) Click += click; }
        public event EventHandler BeforePopup;
        public DXMenuItemCollection Items { get; private set; }
        internal void RaiseBeforePopup() { BeforePopup?.Invoke(this, EventArgs.Empty); }
    }
}
