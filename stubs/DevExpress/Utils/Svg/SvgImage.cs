using System;
using System.Drawing;
using System.IO;

namespace DevExpress.Utils.Svg
{
    // An SVG document kept as its bytes; rendered as a bitmap of the asked size (no vector renderer here).
    [Serializable, System.ComponentModel.TypeConverter(typeof(SvgImageTypeConverter))]
    public class SvgImage
    {
        public SvgImage() : this(new byte[0]) { }
        public SvgImage(byte[] data) { Data = data ?? new byte[0]; }
        public SvgImage(Stream stream) { using (var ms = new MemoryStream()) { stream.CopyTo(ms); Data = ms.ToArray(); } }
        public byte[] Data { get; private set; }
        /// <summary>
        /// Width and Height start at 16 and are never read from the SVG bytes, unlike DevExpress,
        /// which takes the size from the parsed document.
        /// </summary>
        public double Width { get; set; } = 16;
        public double Height { get; set; } = 16;

        public static SvgImage FromStream(Stream stream) { return new SvgImage(stream); }
        public static SvgImage FromFile(string path) { return new SvgImage(File.ReadAllBytes(path)); }
        public static SvgImage FromResources(string name, System.Reflection.Assembly asm)
        {
            using (var s = asm.GetManifestResourceStream(name)) return s == null ? new SvgImage() : new SvgImage(s);
        }

        public Image Render(ISvgPaletteProvider palette, double scale = 1)
        {
            return SvgImageExtension.Render(this, new Size((int)Math.Max(1, Width * scale), (int)Math.Max(1, Height * scale)), palette);
        }
    }
}
