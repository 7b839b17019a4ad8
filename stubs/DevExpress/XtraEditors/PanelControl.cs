using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors
{
    // Panel with a DevExpress border style.
    public class PanelControl : Panel, System.ComponentModel.ISupportInitialize
    {
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        AppearanceObject appearance;
        BorderStyles borderStyle;
        public AppearanceObject Appearance { get { return appearance ?? (appearance = ControlAppearance.Bind(this)); } }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        public new BorderStyles BorderStyle
        {
            get { return borderStyle; }
            // Any style other than NoBorder and Style3D gives a single-line WinForms border,
            // whereas DevExpress draws the border from the style or the skin.
            set { borderStyle = value; base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : value == BorderStyles.Style3D ? System.Windows.Forms.BorderStyle.Fixed3D : System.Windows.Forms.BorderStyle.FixedSingle; }
        }
        public PanelControl() { BorderStyle = BorderStyles.Default; }
        public ImageOptions ContentImageOptions { get; } = new ImageOptions();
        public Image ContentImage { get; set; }
        public ContentAlignment ContentImageAlignment { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public SuperToolTip SuperTip { get; set; }
    }
}
