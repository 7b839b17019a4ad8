// Stand-in for PhotoSauce.MagicScaler (not served here): only the members this project calls.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;

namespace PhotoSauce.MagicScaler
{
    public static class MagicImageProcessor
    {
        /// <summary>Reads an image from input, scales (and for Crop trims) it to the settings and writes it to output.</summary>
        public static void ProcessImage(Stream input, Stream output, ProcessImageSettings settings)
        {
            using (var source = Image.FromStream(input))
            {
                int sw = source.Width, sh = source.Height;
                int w = settings.Width > 0 ? settings.Width : 0, h = settings.Height > 0 ? settings.Height : 0;
                if (w == 0 && h == 0) { w = sw; h = sh; }
                else if (w == 0) w = Math.Max(1, (int)Math.Round(sw * (double)h / sh));
                else if (h == 0) h = Math.Max(1, (int)Math.Round(sh * (double)w / sw));
                var crop = new Rectangle(0, 0, sw, sh);
                if (settings.ResizeMode == CropScaleMode.Crop)
                {
                    var scale = Math.Max((double)w / sw, (double)h / sh);
                    int cw = (int)Math.Round(w / scale), ch = (int)Math.Round(h / scale);
                    crop = new Rectangle((sw - cw) / 2, (sh - ch) / 2, cw, ch);
                }
                else if (settings.ResizeMode == CropScaleMode.Contain && settings.Width > 0 && settings.Height > 0)
                {
                    var scale = Math.Min((double)w / sw, (double)h / sh);
                    w = Math.Max(1, (int)Math.Round(sw * scale));
                    h = Math.Max(1, (int)Math.Round(sh * scale));
                }
                using (var target = new Bitmap(w, h))
                {
                    using (var g = Graphics.FromImage(target))
                    {
                        g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                        g.PixelOffsetMode = PixelOffsetMode.HighQuality;
                        g.DrawImage(source, new Rectangle(0, 0, w, h), crop, GraphicsUnit.Pixel);
                    }
                    var encoders = ImageCodecInfo.GetImageEncoders();
                    var codec = encoders.FirstOrDefault(c => settings.EncoderMimeType != null ? c.MimeType == settings.EncoderMimeType : c.FormatID == source.RawFormat.Guid)
                                ?? encoders.First(c => c.MimeType == "image/png");
                    var parameters = new EncoderParameters(1);
                    // Only Quality is read from JpegEncoderOptions; the chroma subsample mode and
                    // the APP0 flag are ignored here, though MagicScaler's JPEG encoder applies
                    // them.
                    var quality = (settings.EncoderOptions as JpegEncoderOptions)?.Quality ?? 90;
                    parameters.Param[0] = new EncoderParameter(Encoder.Quality, (long)quality);
                    target.Save(output, codec, parameters);
                }
            }
        }
    }
}
