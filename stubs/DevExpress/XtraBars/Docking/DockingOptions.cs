namespace DevExpress.XtraBars.Docking
{
    public class DockingOptions
    {
        public bool ShowCloseButton { get; set; } = true;
        public Helpers.HidePanelsImmediatelyMode HidePanelsImmediately { get; set; }
        public bool FloatOnDblClick { get; set; } = true;
    }
}
