namespace DevExpress.XtraBars
{
    // A place anywhere on a form where bars with DockStyle Standalone show.
    public class StandaloneBarDockControl : BarDockControl
    {
        public bool AutoSizeInLayoutControl { get; set; }
        public bool IsVerticalLayout { get; set; }
    }
}
