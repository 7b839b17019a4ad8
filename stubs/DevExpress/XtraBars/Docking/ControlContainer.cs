using System.Windows.Forms;

namespace DevExpress.XtraBars.Docking
{
    // The client area of a dock panel.
    public class ControlContainer : Panel
    {
        public ControlContainer() { Dock = DockStyle.Fill; }
    }
}
