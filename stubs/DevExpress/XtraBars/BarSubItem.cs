namespace DevExpress.XtraBars
{
    // Sub-menu: a menu item whose links open as a drop-down.
    public class BarSubItem : BarCustomContainerItem
    {
        public BarSubItem() { }
        public BarSubItem(BarManager manager, string caption) { Manager = manager; Caption = caption; }
        public bool AllowDrawArrow { get; set; } = true;
    }
}
