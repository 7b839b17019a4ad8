using System;
using System.Drawing;

namespace DevExpress.XtraEditors.Repository
{
    // Colour editor settings; StoreColorAsInteger keeps the value as an ARGB number.
    public class RepositoryItemColorEdit : RepositoryItemPopupBase
    {
        public Color AutomaticColor { get; set; } = Color.Black;
        public bool StoreColorAsInteger { get; set; }
        public bool ShowCustomColors { get; set; } = true;
        // The 16 custom-colour slots of the dropdown, undefined until set.
        public Color[] CustomColors { get; set; } = new Color[16];
        public override BaseEdit CreateEditor() { return new ColorEdit(); }

        public Color ToColor(object value)
        {
            if (value is Color) return (Color)value;
            if (value is int) return Color.FromArgb((int)value);
            if (value is string && !string.IsNullOrEmpty((string)value)) return ColorTranslator.FromHtml((string)value);
            return Color.Empty;
        }
        public object FromColor(Color c) { return StoreColorAsInteger ? (object)c.ToArgb() : c; }

        protected override string FormatValue(object editValue)
        {
            var c = ToColor(editValue);
            return c.IsEmpty ? NullText ?? "" : c.IsNamedColor ? c.Name : c.R + "; " + c.G + "; " + c.B;
        }
    }
}
