// Stand-in for PhotoSauce.MagicScaler (not served here): only the members this project calls.
namespace PhotoSauce.MagicScaler
{
    public class JpegEncoderOptions : IEncoderOptions
    {
        public JpegEncoderOptions(int quality, ChromaSubsampleMode subsample, bool suppressApp0)
        {
            Quality = quality;
            Subsample = subsample;
            SuppressApp0 = suppressApp0;
        }
        public int Quality { get; }
        public ChromaSubsampleMode Subsample { get; }
        public bool SuppressApp0 { get; }
    }
}
