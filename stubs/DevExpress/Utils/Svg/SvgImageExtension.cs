using System.Drawing;

namespace DevExpress.Utils.Svg
{
    public static class SvgImageExtension
    {
        /// A transparent bitmap of the given size standing for the SVG picture.
        public static Image Render(this SvgImage image, Size size, ISvgPaletteProvider palette = null)
        {
            return new Bitmap(System.Math.Max(1, size.Width), System.Math.Max(1, size.Height));
        }
        /// The same, with the skin-color options (nothing to color on a blank picture).
        public static Image Render(this SvgImage image, Size size, ISvgPaletteProvider palette, DefaultBoolean useSkinColors, DefaultBoolean useSkinPalette)
        {
            return Render(image, size, palette);
        }
    }
}
