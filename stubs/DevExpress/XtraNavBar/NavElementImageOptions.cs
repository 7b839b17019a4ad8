using System.Drawing;

namespace DevExpress.XtraNavBar
{
    public class NavElementImageOptions
    {
        public Image SmallImage { get; set; }
        public Image LargeImage { get; set; }
        public DevExpress.Utils.Svg.SvgImage SvgImage { get; set; }
        public Size SmallImageSize { get; set; }
        public Size LargeImageSize { get; set; }
        public Size SvgImageSize { get; set; }
        public int SmallImageIndex { get; set; } = -1;
        public int LargeImageIndex { get; set; } = -1;
        public Image GetImage() { return SmallImage ?? LargeImage ?? (SvgImage == null ? null : DevExpress.Utils.Svg.SvgImageExtension.Render(SvgImage, SmallImageSize.IsEmpty ? new Size(16, 16) : SmallImageSize)); }
    }
}
