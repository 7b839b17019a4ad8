using System;
using System.Drawing;
using System.IO;

namespace DevExpress.XtraPrinting.Drawing
{
    // An image for report picture boxes: a bitmap, or a designer-stored base64 string ("img"/"svg").
    public class ImageSource
    {
        public ImageSource(Image image) : this(image, false) { }
        public ImageSource(Image image, bool useImageResolution) { Image = image; }
        public ImageSource(string format, string data)
        {
            Format = format;
            if (format == "img" && !string.IsNullOrEmpty(data))
                Image = Image.FromStream(new MemoryStream(Convert.FromBase64String(data)));
            Data = data;
        }
        public Image Image { get; }
        public string Format { get; }
        public string Data { get; }
        public static ImageSource FromImage(Image image) => image == null ? null : new ImageSource(image);
    }
}
