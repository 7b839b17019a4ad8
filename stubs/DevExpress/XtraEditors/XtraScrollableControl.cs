using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.LookAndFeel;

namespace DevExpress.XtraEditors
{
    public class XtraScrollableControl : Panel, System.ComponentModel.ISupportInitialize
    {
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        AppearanceObject appearance;
        public XtraScrollableControl() { AutoScroll = true; LookAndFeel = new UserLookAndFeel(this); }
        public UserLookAndFeel LookAndFeel { get; private set; }
        public AppearanceObject Appearance { get { return appearance ?? (appearance = ControlAppearance.Bind(this)); } }
        public bool FireScrollEventOnMouseWheel { get; set; }
        public bool AlwaysScrollActiveControlIntoView { get; set; } = true;
        public new ScrollProperties VerticalScroll { get { return base.VerticalScroll; } }
    }
}
