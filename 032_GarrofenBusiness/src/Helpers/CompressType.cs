/*
 * Lists the image encodings a compression can produce: WebP, JPEG or PNG.
 */
using PhotoSauce.MagicScaler;

namespace Garrofen.Business.Helpers
{
    public enum CompressType
    {
        WebP,
        Jpeg,
        Png
    }
}
