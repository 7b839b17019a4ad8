using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }
    public enum LineLocation { Default, Left, Top, Right, Bottom, Center }
    public enum LineOrientation { Default, Horizontal, Vertical }
    public enum ImageAlignToText { None, LeftTop, LeftCenter, LeftBottom, RightTop, RightCenter, RightBottom, TopLeft, TopCenter, TopRight, BottomLeft, BottomCenter, BottomRight }

    // Label whose Appearance sets font, colours and alignment; AutoSizeMode Vertical wraps the text.
    public class LabelControl : Label, System.ComponentModel.ISupportInitialize
    {
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        public IStyleController StyleController { get; set; }
        AppearanceObject appearance;
        LabelAutoSizeMode autoSizeMode;

        public LabelControl() { AutoSize = true; }
        public AppearanceObject Appearance { get { return appearance ?? (appearance = ControlAppearance.Bind(this)); } }
        public AppearanceObject AppearanceHovered { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDisabled { get; } = new AppearanceObject();
        public AppearanceObject AppearancePressed { get; } = new AppearanceObject();
        public LabelAutoSizeMode AutoSizeMode
        {
            get { return autoSizeMode; }
            // Vertical and None both turn AutoSize off, so the height stays fixed, whereas the
            // DevExpress Vertical mode grows the height to fit the wrapped text.
            set { autoSizeMode = value; AutoSize = value == LabelAutoSizeMode.Default || value == LabelAutoSizeMode.Horizontal; }
        }
        public bool AllowHtmlString { get; set; }
        public LineLocation LineLocation { get; set; }
        public LineOrientation LineOrientation { get; set; }
        public bool LineVisible { get; set; }
        public Color LineColor { get; set; }
        public LabelControlImageOptions ImageOptions { get; } = new LabelControlImageOptions();
        public ImageAlignToText ImageAlignToText { get; set; }
        public new DevExpress.XtraEditors.Controls.BorderStyles BorderStyle { get; set; }
        public bool ShowLineShadow { get; set; }
        public string ToolTip { get; set; }
        public ToolTipController ToolTipController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);

        public Size CalcBestSize()
        {
            var s = TextRenderer.MeasureText(Text ?? "", Font);
            return new Size(s.Width + Padding.Horizontal, s.Height + Padding.Vertical);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (Image == null) Image = ImageOptions.GetImage();
            // With AllowHtmlString on, the tags are stripped and plain text is drawn, whereas
            // DevExpress renders the HTML formatting.
            if (AllowHtmlString) { var t = Text; Text = System.Text.RegularExpressions.Regex.Replace(t ?? "", "<[^>]+>", ""); base.OnPaint(e); Text = t; }
            else base.OnPaint(e);
            if (LineVisible && LineLocation != LineLocation.Default)
                using (var p = new Pen(LineColor.IsEmpty ? SystemColors.ControlDark : LineColor))
                {
                    var y = LineLocation == LineLocation.Top ? 0 : LineLocation == LineLocation.Bottom ? Height - 1 : Height / 2;
                    e.Graphics.DrawLine(p, 0, y, Width, y);
                }
        }
    }
}
