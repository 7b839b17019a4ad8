using System.ComponentModel;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    // Component that hands out the shared ToolTipController.
    public class DefaultToolTipController : Component
    {
        public DefaultToolTipController() { }
        public DefaultToolTipController(IContainer container) { container?.Add(this); }
        public ToolTipController DefaultController { get { return ToolTipController.DefaultController; } }
        public void SetAllowHtmlText(Control control, DefaultBoolean value) { DefaultController.SetAllowHtmlText(control, value); }
        public void SetToolTip(Control control, string text) { DefaultController.SetToolTip(control, text); }
        public void SetTitle(Control control, string text) { DefaultController.SetTitle(control, text); }
        public void SetSuperTip(Control control, SuperToolTip tip) { DefaultController.SetSuperTip(control, tip); }
    }
}
