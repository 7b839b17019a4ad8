using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace DevExpress.Utils
{
    // Colours, font and text layout of one visual element. Setting a value switches its Use... option on.
    public class AppearanceObject : ICloneable, IDisposable
    {
        Font font; Color foreColor, backColor, backColor2, borderColor; Image image;
        public static readonly AppearanceObject EmptyAppearance = new AppearanceObject();
        public event EventHandler Changed;

        public AppearanceObject() { Options = new AppearanceOptions(); TextOptions = new TextOptions(); }

        public AppearanceOptions Options { get; private set; }
        public TextOptions TextOptions { get; private set; }
        public Font Font { get { return font ?? Control.DefaultFont; } set { font = value; Options.UseFont = value != null; OnChanged(); } }
        public Color ForeColor { get { return foreColor; } set { foreColor = value; Options.UseForeColor = !value.IsEmpty; OnChanged(); } }
        public Color BackColor { get { return backColor; } set { backColor = value; Options.UseBackColor = !value.IsEmpty; OnChanged(); } }
        public Color BackColor2 { get { return backColor2; } set { backColor2 = value; Options.UseBackColor2 = !value.IsEmpty; OnChanged(); } }
        public Color BorderColor { get { return borderColor; } set { borderColor = value; Options.UseBorderColor = !value.IsEmpty; OnChanged(); } }
        public Image Image { get { return image; } set { image = value; Options.UseImage = value != null; OnChanged(); } }
        public ContentAlignment ImageAlign { get; set; }
        public LinearGradientMode GradientMode { get; set; }
        public void SetFont(Font value) { Font = value; }
        public int FontSizeDelta { get; set; }
        public FontStyle FontStyleDelta { get; set; }

        /// The font with FontSizeDelta and FontStyleDelta applied.
        public Font GetFont()
        {
            var f = Font;
            if (FontSizeDelta == 0 && FontStyleDelta == FontStyle.Regular) return f;
            return new Font(f.FontFamily, f.Size + FontSizeDelta, f.Style | FontStyleDelta);
        }

        public Brush GetForeBrush(object cache) { return new SolidBrush(foreColor.IsEmpty ? SystemColors.ControlText : foreColor); }
        public Brush GetBackBrush(object cache) { return new SolidBrush(backColor.IsEmpty ? SystemColors.Control : backColor); }
        public StringFormat GetStringFormat() { return TextOptions.GetStringFormat(); }

        public void DrawString(object cache, string text, Rectangle bounds)
        {
            var g = cache as Graphics ?? (cache as DevExpress.Utils.Drawing.GraphicsCache)?.Graphics;
            if (g != null) g.DrawString(text, GetFont(), GetForeBrush(cache), bounds, GetStringFormat());
        }

        public virtual void Assign(AppearanceObject source)
        {
            font = source.font; foreColor = source.foreColor; backColor = source.backColor; backColor2 = source.backColor2;
            borderColor = source.borderColor; image = source.image; GradientMode = source.GradientMode;
            FontSizeDelta = source.FontSizeDelta; FontStyleDelta = source.FontStyleDelta;
            Options.Assign(source.Options); TextOptions.Assign(source.TextOptions); OnChanged();
        }

        public virtual void Reset()
        {
            font = null; foreColor = backColor = backColor2 = borderColor = Color.Empty; image = null;
            FontSizeDelta = 0; FontStyleDelta = FontStyle.Regular;
            Options = new AppearanceOptions(); TextOptions = new TextOptions(); OnChanged();
        }

        public virtual object Clone() { var a = new AppearanceObject(); a.Assign(this); return a; }

        protected void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }

        static class Control { public static Font DefaultFont { get { return System.Windows.Forms.Control.DefaultFont; } } }
        public void Dispose() { }
    }
}
