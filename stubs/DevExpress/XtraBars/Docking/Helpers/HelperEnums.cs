namespace DevExpress.XtraBars.Docking.Helpers
{
    public enum ResizeDirection { None, Left, Top, Right, Bottom, All }
    public enum HidePanelsImmediatelyMode { Default, Always, Never }
}
