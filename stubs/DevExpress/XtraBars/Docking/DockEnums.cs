namespace DevExpress.XtraBars.Docking
{
    // Docking settings.
    public enum DockingStyle { Float, Top, Bottom, Left, Right, Fill }
    public enum DockVisibility { Visible, Hidden, AutoHide }
}
