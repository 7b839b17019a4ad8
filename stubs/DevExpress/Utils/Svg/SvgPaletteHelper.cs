namespace DevExpress.Utils.Svg
{
    public static class SvgPaletteHelper
    {
        class Palette : ISvgPaletteProvider { public string SkinName { get; set; } }

        /// <summary>
        /// Ignores the object state and gives only the skin name, with no colors, unlike the
        /// library, which gives the skin's SVG palette for that state.
        /// </summary>
        public static ISvgPaletteProvider GetSvgPalette(DevExpress.LookAndFeel.UserLookAndFeel lookAndFeel, DevExpress.Utils.Drawing.ObjectState state)
        {
            return new Palette { SkinName = lookAndFeel == null ? null : lookAndFeel.ActiveSkinName };
        }
    }
}
