using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.XtraEditors
{
    // Icon of a form: an Icon, an Image or an SVG image.
    public class FormIconOptions
    {
        readonly Form form;
        public FormIconOptions(Form form) { this.form = form; }
        public Icon Icon { get { return form.Icon; } set { form.Icon = value; } }
        public bool ShowIcon { get { return form.ShowIcon; } set { form.ShowIcon = value; } }
        public Image Image { get; set; }
        public DevExpress.Utils.Svg.SvgImage SvgImage { get; set; }
        public Size SvgImageSize { get; set; }
        public Image LargeImage { get; set; }
    }
}
