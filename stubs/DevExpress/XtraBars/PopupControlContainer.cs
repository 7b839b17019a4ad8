using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraBars
{
    // Panel that a drop-down button shows as its drop-down.
    public class PopupControlContainer : Panel, DevExpress.Utils.Menu.IDXDropDownControl
    {
        ToolStripDropDown dropDown;
        public BarManager Manager { get; set; }
        public DevExpress.XtraBars.Ribbon.RibbonControl Ribbon { get; set; }
        /// <summary>
        /// Ignored in this stub, which draws no close button or size grip; DevExpress adds them to
        /// the popup.
        /// </summary>
        public bool ShowCloseButton { get; set; }
        public bool ShowSizeGrip { get; set; }
        public bool CloseOnOuterMouseClick { get; set; } = true;
        public void ShowPopup(Point screenPoint)
        {
            HidePopup();
            dropDown = new ToolStripDropDown { Padding = Padding.Empty };
            dropDown.Items.Add(new ToolStripControlHost(this) { AutoSize = false, Size = Size, Margin = Padding.Empty });
            Visible = true;
            dropDown.Show(screenPoint);
        }
        public void HidePopup() { if (dropDown != null && dropDown.Visible) dropDown.Close(); }
        public void Show(object manager, Control control, Point pos) { ShowPopup(control.PointToScreen(pos)); }
        void DevExpress.Utils.Menu.IDXDropDownControl.Hide() { HidePopup(); }
        bool DevExpress.Utils.Menu.IDXDropDownControl.Visible { get { return dropDown != null && dropDown.Visible; } }
    }
}
