using DevExpress.XtraEditors;

namespace DevExpress.XtraBars.Ribbon
{
    // Form carrying a ribbon and a ribbon status bar.
    public class RibbonForm : XtraForm
    {
        public RibbonControl Ribbon { get; set; }
        public RibbonStatusBar StatusBar { get; set; }
        public bool AllowFormGlass { get; set; }
        public DevExpress.Utils.DefaultBoolean AllowDisplayRibbon { get; set; }
        public RibbonVisibility RibbonVisibility { get; set; }
    }
}
