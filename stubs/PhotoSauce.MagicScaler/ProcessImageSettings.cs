// Stand-in for PhotoSauce.MagicScaler (not served here): only the members this project calls.
using System.Drawing.Imaging;
using System.Linq;

namespace PhotoSauce.MagicScaler
{
    public class ProcessImageSettings
    {
        /// <summary>Target size; 0 (or less) takes that side from the other one and the source's aspect.</summary>
        public int Width { get; set; }
        public int Height { get; set; }
        public CropScaleMode ResizeMode { get; set; }
        public IEncoderOptions EncoderOptions { get; set; }
        /// <summary>The output format's MIME type; null keeps the source's format.</summary>
        public string EncoderMimeType { get; private set; }

        /// <summary>Chooses the output format; false (and no change) when this machine has no encoder for it.</summary>
        public bool TrySetEncoderFormat(string mimeType)
        {
            if (!ImageCodecInfo.GetImageEncoders().Any(c => c.MimeType == mimeType)) return false;
            EncoderMimeType = mimeType;
            return true;
        }
    }
}
