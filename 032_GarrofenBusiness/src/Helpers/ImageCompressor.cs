/*
 * Resizes and re-encodes an image stream into a new in-memory stream with MagicScaler. It encodes
 * as WebP, as JPEG at quality 90, or as PNG for any other compression type. The target box depends
 * on which limits are positive: both crops to exactly that size, one scales to fit while keeping
 * the aspect ratio, and neither gives a 100 by 100 crop. The work runs inside Retry.Do with a
 * one-second interval and a count of three, and the caller receives the output stream.
 */
using PhotoSauce.MagicScaler;
using System;
using System.IO;

namespace Garrofen.Business.Helpers
{
    public static class ImageCompressor
    {
        public static Stream GetCompressedImage(Stream input, int maxWidth, int maxHeight, CompressType compressType)
        {
            try
            {
                var output = new MemoryStream();
                Retry.Do(() =>
                {
                    // maxWidth and maxHeight, return image scaled in aspect with crop.
                    if (maxWidth > 0 && maxHeight > 0)
                    {
                        // With both limits positive, for example 800 and 600, Crop fills the 800
                        // by 600 box and trims the overflow, so the result is exactly that size.
                        var settings = new ProcessImageSettings { Width = maxWidth, Height = maxHeight };
                        if (compressType == CompressType.WebP)
                            settings.TrySetEncoderFormat("image/webp");
                        else if (compressType == CompressType.Jpeg)
                        {
                            settings.TrySetEncoderFormat("image/jpeg");
                            // Quality 90 with default chroma subsampling; the third option is left
                            // false.
                            settings.EncoderOptions = new JpegEncoderOptions(90, ChromaSubsampleMode.Default, false);
                        }
                        else
                            settings.TrySetEncoderFormat("image/png");
                        settings.ResizeMode = CropScaleMode.Crop;
                        MagicImageProcessor.ProcessImage(input, output, settings);
                        return;
                    }
                    // maxWidth or maxHeight, return image scaled in aspect.
                    if (maxWidth > 0 || maxHeight > 0)
                    {
                        // Only one limit is positive here, for example width 800 and height 0;
                        // MagicScaler treats the zero as unset and derives the other side from the
                        // aspect ratio under Contain.
                        var settings = new ProcessImageSettings { Width = maxWidth, Height = maxHeight };
                        if (compressType == CompressType.WebP)
                            settings.TrySetEncoderFormat("image/webp");
                        else if (compressType == CompressType.Jpeg)
                        {
                            settings.TrySetEncoderFormat("image/jpeg");
                            settings.EncoderOptions = new JpegEncoderOptions(90, ChromaSubsampleMode.Default, false);
                        }
                        else
                            settings.TrySetEncoderFormat("image/png");
                        settings.ResizeMode = CropScaleMode.Contain;
                        MagicImageProcessor.ProcessImage(input, output, settings);
                        return;
                    }
                    // No maxWidth and no maxHeight, return image as square 100 x 100
                    else
                    {
                        // Reached when neither limit is positive, negatives included: maxWidth -5
                        // and maxHeight 0 give a 100 by 100 crop.
                        var settings = new ProcessImageSettings { Width = 100, Height = 100 };
                        if (compressType == CompressType.WebP)
                            settings.TrySetEncoderFormat("image/webp");
                        else if (compressType == CompressType.Jpeg)
                        {
                            settings.TrySetEncoderFormat("image/jpeg");
                            settings.EncoderOptions = new JpegEncoderOptions(90, ChromaSubsampleMode.Default, false);
                        }
                        else
                            settings.TrySetEncoderFormat("image/png");
                        settings.ResizeMode = CropScaleMode.Crop;
                        MagicImageProcessor.ProcessImage(input, output, settings);
                    }
                }, TimeSpan.FromSeconds(1), 3);
                // The output stream is created outside the lambda, so whatever branch wrote into
                // it is returned here.
                return output;
            }
            catch
            {
                // Any exception leaving Retry.Do is rethrown unchanged, so the caller gets no
                // stream in that case.
                throw;
            }
        }
    }
}
