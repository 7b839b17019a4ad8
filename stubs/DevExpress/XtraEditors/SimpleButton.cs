using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors
{
    // Push button; its ImageOptions image is shown beside the text.
    public class SimpleButton : BaseButton
    {
        AppearanceObject appearance;
        public SimpleButton() { ImageOptions = new SimpleButtonImageOptions(); TextImageRelation = TextImageRelation.ImageBeforeText; }
        public SimpleButtonImageOptions ImageOptions { get; private set; }
        public AppearanceObject Appearance { get { return appearance ?? (appearance = ControlAppearance.Bind(this)); } }
        /// <summary>
        /// Hovered, pressed and disabled appearances, PaintStyle and the tooltip settings are only
        /// stored in this stub, and nothing in this class draws or shows them; DevExpress uses them
        /// for button states and hints.
        /// </summary>
        public AppearanceObject AppearanceHovered { get; } = new AppearanceObject();
        public AppearanceObject AppearancePressed { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDisabled { get; } = new AppearanceObject();
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        public bool AllowFocus { get { return GetStyle(ControlStyles.Selectable); } set { SetStyle(ControlStyles.Selectable, value); TabStop = value; } }
        public BorderStyles ButtonStyle { get; set; }
        public DefaultBoolean AllowGlyphSkinning { get; set; }
        public bool AllowHtmlDraw { get; set; }
        public PaintStyles PaintStyle { get; set; }
        public string ToolTip { get; set; }
        public string ToolTipTitle { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public IStyleController StyleController { get; set; }
        public new Image Image { get { return ImageOptions.Image; } set { ImageOptions.Image = value; } }
        public new ContentAlignment ImageAlignment { get; set; }
        public ImageLocation ImageLocation { get; set; }

        protected override void OnPaint(PaintEventArgs pevent)
        {
            var img = ImageOptions.GetImage();
            if (!ReferenceEquals(base.Image, img)) base.Image = img;
            base.OnPaint(pevent);
        }
    }

    public enum PaintStyles { Default, Light }
}
