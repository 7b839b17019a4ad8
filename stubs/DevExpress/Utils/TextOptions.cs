using System.Drawing;

namespace DevExpress.Utils
{
    public class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }
        public WordWrap WordWrap { get; set; }
        public Trimming Trimming { get; set; }
        public HKeyPrefix HotkeyPrefix { get; set; }

        public StringFormat GetStringFormat()
        {
            var f = new StringFormat();
            f.Alignment = HAlignment == HorzAlignment.Center ? StringAlignment.Center : HAlignment == HorzAlignment.Far ? StringAlignment.Far : StringAlignment.Near;
            f.LineAlignment = VAlignment == VertAlignment.Top ? StringAlignment.Near : VAlignment == VertAlignment.Bottom ? StringAlignment.Far : StringAlignment.Center;
            // Only NoWrap and EllipsisCharacter reach the StringFormat, and HotkeyPrefix is
            // dropped, where the library maps every wrap, trimming and hot-key option.
            if (WordWrap == WordWrap.NoWrap) f.FormatFlags |= StringFormatFlags.NoWrap;
            if (Trimming == Trimming.EllipsisCharacter) f.Trimming = StringTrimming.EllipsisCharacter;
            return f;
        }

        public void Assign(TextOptions o)
        {
            HAlignment = o.HAlignment; VAlignment = o.VAlignment; WordWrap = o.WordWrap; Trimming = o.Trimming; HotkeyPrefix = o.HotkeyPrefix;
        }

        /// Centred both ways, one line, cut with an ellipsis.
        public static TextOptions DefaultOptionsCenteredWithEllipsis { get { return new TextOptions { HAlignment = HorzAlignment.Center, VAlignment = VertAlignment.Center, WordWrap = WordWrap.NoWrap, Trimming = Trimming.EllipsisCharacter }; } }

        /// The format of these options, taking each option left at Default from defaults.
        public StringFormat GetStringFormat(TextOptions defaults)
        {
            return new TextOptions { HAlignment = HAlignment == HorzAlignment.Default ? defaults.HAlignment : HAlignment, VAlignment = VAlignment == VertAlignment.Default ? defaults.VAlignment : VAlignment, WordWrap = WordWrap == WordWrap.Default ? defaults.WordWrap : WordWrap, Trimming = Trimming == Trimming.Default ? defaults.Trimming : Trimming }.GetStringFormat();
        }
    }
}
