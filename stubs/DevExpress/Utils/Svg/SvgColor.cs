using System.Drawing;

namespace DevExpress.Utils.Svg
{
    /// <summary>A named colour of an SVG image and the colour that replaces it.</summary>
    public class SvgColor
    {
        public SvgColor(string name, Color value) { Name = name; Value = value; }
        public string Name { get; set; }
        public Color Value { get; set; }
    }
}
