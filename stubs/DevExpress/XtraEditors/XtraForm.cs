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

        /// A form that was never disposed (left hidden, or open at exit) reaches here from its finalizer.
        /// Mono's Form.Dispose(false) then detaches it from its owner, which lays out the owner's controls
        /// on the finalizer thread with fonts that may already be finalized (GDI+ InvalidParameter at
        /// Font.Height ends the process); a finalized form has nothing left to release, so only
        /// Dispose() goes on to the base.
        protected override void Dispose(bool disposing) { if (disposing) base.Dispose(true); }
    }
}
