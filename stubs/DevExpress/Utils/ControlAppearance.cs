using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    // Puts an AppearanceObject's set values on a Windows Forms control whenever it changes.
    public static class ControlAppearance
    {
        public static AppearanceObject Bind(Control control)
        {
            var a = new AppearanceObject();
            a.Changed += (s, e) => Apply(control, a);
            return a;
        }

        public static void Apply(Control control, AppearanceObject a)
        {
            if (a.Options.UseFont || a.FontSizeDelta != 0 || a.FontStyleDelta != FontStyle.Regular) control.Font = a.GetFont();
            if (a.Options.UseForeColor) control.ForeColor = a.ForeColor;
            if (a.Options.UseBackColor && a.BackColor.A > 0) control.BackColor = a.BackColor;
            var label = control as Label;
            if (label != null && a.Options.UseTextOptions) label.TextAlign = ToContentAlignment(a.TextOptions);
        }

        public static ContentAlignment ToContentAlignment(TextOptions t)
        {
            int col = t.HAlignment == HorzAlignment.Center ? 1 : t.HAlignment == HorzAlignment.Far ? 2 : 0;
            int row = t.VAlignment == VertAlignment.Top ? 0 : t.VAlignment == VertAlignment.Bottom ? 2 : 1;
            return (ContentAlignment)(1 << (row * 4 + col));
        }
    }
}
