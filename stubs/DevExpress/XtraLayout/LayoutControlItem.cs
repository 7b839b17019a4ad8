using System.Windows.Forms;

namespace DevExpress.XtraLayout
{
    // Places one control of the layout control, with a caption label when TextVisible.
    public class LayoutControlItem : BaseLayoutItem
    {
        public LayoutControlItem() { }
        public LayoutControlItem(LayoutControl layout, Control control) { Control = control; }
        public Control Control { get; set; }
        public System.Drawing.ContentAlignment ControlAlignment { get; set; }
        public DevExpress.Utils.DefaultBoolean AllowHtmlStringInCaption { get; set; }
        public LayoutControlItemImageOptions ImageOptions { get; } = new LayoutControlItemImageOptions();
    }
}
