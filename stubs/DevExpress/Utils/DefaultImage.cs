using System.Drawing;

namespace DevExpress.Utils
{
    // An image from a locator, with variants for higher DPI.
    public class DefaultImage
    {
        Image image;
        public DefaultImage(LocalImageLocator locator, params DPIAwareImage[] variants) { Locator = locator; Variants = variants; }
        public LocalImageLocator Locator { get; private set; }
        public DPIAwareImage[] Variants { get; private set; }
        public Image Image { get { return image ?? (image = Locator.Load()); } }
    }
}
