using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.LookAndFeel;

namespace DevExpress.XtraEditors
{
    // Form with skin settings; a plain Windows Forms form here.
    public class XtraForm : Form
    {
        AppearanceObject appearance;
        public XtraForm() { LookAndFeel = new UserLookAndFeel(this); IconOptions = new FormIconOptions(this); }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public FormIconOptions IconOptions { get; private set; }
        public AppearanceObject Appearance { get { return appearance ?? (appearance = ControlAppearance.Bind(this)); } }
        public FormShowMode FormShowMode { get; set; }
        protected virtual FormShowMode ShowMode { get { return FormShowMode; } }
        public DefaultBoolean AllowMdiBar { get; set; }
        public bool AllowFormSkin { get; set; } = true;
        public FormBorderEffect FormBorderEffect { get; set; }
        public DefaultBoolean ShowMdiChildCaptionInParentTitle { get; set; }
        public string MdiChildCaptionFormatString { get; set; }
        public bool CloseBox { get { return ControlBox; } set { ControlBox = value; } }
        public static bool SuppressDeactivation { get; set; }
        /// Designer-stored background image and its layout: the form's own ones.
        public Image BackgroundImageStore { get { return BackgroundImage; } set { BackgroundImage = value; } }
        public System.Windows.Forms.ImageLayout BackgroundImageLayoutStore { get { return BackgroundImageLayout; } set { BackgroundImageLayout = value; } }
    }
}
