// Stand-in for PhotoSauce.MagicScaler (not served here): only the members this project calls.
namespace PhotoSauce.MagicScaler
{
    /// <summary>Crop: cover the box and trim the overflow (centred). Contain: fit inside the box. Stretch: fill it exactly.</summary>
    public enum CropScaleMode { Crop, Contain, Stretch }
}
