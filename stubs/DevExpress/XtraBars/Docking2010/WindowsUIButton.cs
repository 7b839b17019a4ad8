using System.Drawing;
using DevExpress.XtraEditors.ButtonPanel;

namespace DevExpress.XtraBars.Docking2010
{
    public class WindowsUIButton : IBaseButton
    {
        public WindowsUIButton() { }
        public WindowsUIButton(string caption, Image image, int imageIndex, ImageLocation imageLocation, ButtonStyle style, string toolTip,
            bool useCaption, int width, bool visible, DevExpress.Utils.SuperToolTip superTip, bool enabled, bool isChecked, bool useImage,
            object tag, object groupIndex, int visibleIndex, bool isLeft, bool isSeparator)
        {
            // useImage, groupIndex, visibleIndex, isLeft and isSeparator are dropped here, while
            // DevExpress keeps them as button settings.
            Caption = caption; Image = image; ImageIndex = imageIndex; ImageLocation = imageLocation; Style = style; ToolTip = toolTip;
            UseCaption = useCaption; Width = width; Visible = visible; SuperTip = superTip; Enabled = enabled; Checked = isChecked; Tag = tag;
        }
        public string Caption { get; set; }
        public Image Image { get; set; }
        public int ImageIndex { get; set; } = -1;
        public ImageLocation ImageLocation { get; set; }
        public ButtonStyle Style { get; set; }
        public string ToolTip { get; set; }
        public bool UseCaption { get; set; } = true;
        public int Width { get; set; } = -1;
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public bool Checked { get; set; }
        public object Tag { get; set; }
        public DevExpress.Utils.SuperToolTip SuperTip { get; set; }
    }
}
