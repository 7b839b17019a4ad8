using System.Drawing;

namespace DevExpress.XtraBars
{
    public class BarItemImageOptions : DevExpress.Utils.ImageOptions
    {
        public Image LargeImage { get; set; }
        public int LargeImageIndex { get; set; } = -1;
        public Size SmallImageSize { get; set; }
        public Size LargeImageSize { get; set; }
        public Image DisabledImage { get; set; }
        public Image DisabledLargeImage { get; set; }
        public Image GetLargeImage() { return LargeImage ?? GetImage(); }
    }
}
