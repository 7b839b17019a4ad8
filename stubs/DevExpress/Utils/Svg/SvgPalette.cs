using System.Collections.Generic;

namespace DevExpress.Utils.Svg
{
    /// <summary>Colour replacements (and opacity) to paint an SVG image with.</summary>
    public class SvgPalette
    {
        public List<SvgColor> Colors { get; } = new List<SvgColor>();
        public double Opacity { get; set; } = 1;
    }
}
