using System;

namespace DevExpress.Utils
{
    // Serialized images of an ImageCollection as a designer stores them in resources.
    [Serializable, System.ComponentModel.TypeConverter(typeof(DevExpress.Utils.ResourceBytesConverter))]
    public class ImageCollectionStreamer
    {
        public ImageCollectionStreamer() { }
        public ImageCollectionStreamer(ImageCollection owner) { }
    }
}
