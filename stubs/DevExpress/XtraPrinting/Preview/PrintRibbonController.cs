using System.ComponentModel;

namespace DevExpress.XtraPrinting.Preview
{
    // Connects a ribbon to a print control.
    public class PrintRibbonController : Component
    {
        public PrintRibbonController() { }
        public PrintRibbonController(IContainer container) { container?.Add(this); }
        /// <summary>
        /// Both references are only stored here. The real controller fills the ribbon with the
        /// preview commands and ties them to PrintControl.
        /// </summary>
        public DevExpress.XtraPrinting.Control.PrintControl PrintControl { get; set; }
        public DevExpress.XtraBars.Ribbon.RibbonControl RibbonControl { get; set; }
    }
}
