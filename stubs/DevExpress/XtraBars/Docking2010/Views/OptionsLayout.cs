namespace DevExpress.XtraBars.Docking2010.Views
{
    public class OptionsLayout
    {
        public string LayoutVersion { get; set; }
        public PropertiesRestoreMode PropertiesRestoreMode { get; set; }
    }
}
