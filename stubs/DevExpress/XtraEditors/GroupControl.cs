/*
 * GroupControl derives from the WinForms GroupBox in this stub, whereas the DevExpress
 * GroupControl derives from PanelControl and draws its own skinned caption.
 */
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors
{
    // Captioned group; a GroupBox here.
    public class GroupControl : GroupBox, System.ComponentModel.ISupportInitialize
    {
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        AppearanceObject appearance;
        public AppearanceObject Appearance { get { return appearance ?? (appearance = ControlAppearance.Bind(this)); } }
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        public bool ShowCaption { get; set; } = true;
        public BorderStyles BorderStyle { get; set; }
        public GroupCaptionImageOptions CaptionImageOptions { get; } = new GroupCaptionImageOptions();
        public Locations CaptionLocation { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public override string Text { get { return base.Text; } set { base.Text = value; } }
        protected override void OnPaint(PaintEventArgs e)
        {
            if (!ShowCaption && base.Text.Length > 0) { var t = base.Text; base.Text = ""; base.OnPaint(e); base.Text = t; }
            else base.OnPaint(e);
        }
    }
}
