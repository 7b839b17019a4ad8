// Stand-in for PhotoSauce.MagicScaler (not served here): only the members this project calls.
namespace PhotoSauce.MagicScaler
{
    public interface IEncoderOptions { }
}
