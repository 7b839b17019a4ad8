using System.Drawing;
using DevExpress.XtraPrinting;
using DevExpress.XtraPrinting.Drawing;

namespace DevExpress.XtraReports.UI
{
    public class XRPictureBox : XRControl
    {
        public ImageSizeMode Sizing { get; set; }
        public ImageSource ImageSource { get; set; }
        public Image Image { get { return ImageSource?.Image; } set { ImageSource = ImageSource.FromImage(value); } }
        public string ImageUrl { get; set; }
        public ImageAlignment ImageAlignment { get; set; }
    }
}
