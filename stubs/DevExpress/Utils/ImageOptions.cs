using System.Drawing;

namespace DevExpress.Utils
{
    // Image settings of a button, item or caption: a bitmap, an SVG image or an index into Images.
    public class ImageOptions
    {
        public Image Image { get; set; }
        public Svg.SvgImage SvgImage { get; set; }
        public Size SvgImageSize { get; set; }
        public SvgImageColorizationMode SvgImageColorizationMode { get; set; }
        public object Images { get; set; }
        public int ImageIndex { get; set; } = -1;
        public DefaultBoolean AllowGlyphSkinning { get; set; }
        public ContentAlignment Location { get; set; }
        public ContentAlignment Alignment { get; set; }
        public int ImageToTextIndent { get; set; }
        public string ImageUri { get; set; }
        public bool HasImage { get { return Image != null || SvgImage != null || ImageIndex >= 0; } }

        /// The image to paint: Image, else the Images entry, else the rendered SVG image.
        public Image GetImage()
        {
            if (Image != null) return Image;
            var fromList = ImageCollection.GetImageListImage(Images, ImageIndex);
            if (fromList != null) return fromList;
            if (SvgImage == null) return null;
            var size = SvgImageSize.IsEmpty ? new Size(16, 16) : SvgImageSize;
            if (rendered == null || renderedFrom != SvgImage || rendered.Size != size) { rendered = Svg.SvgImageExtension.Render(SvgImage, size); renderedFrom = SvgImage; }
            return rendered;
        }
        Image rendered;
        Svg.SvgImage renderedFrom;
    }

    public enum SvgImageColorizationMode { Default, None, CommonPalette, Full }
}
