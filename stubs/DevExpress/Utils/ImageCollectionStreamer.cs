using System;

namespace DevExpress.Utils
{
    // Serialized images of an image collection as a designer stores them in resources.
    [Serializable, System.ComponentModel.TypeConverter(typeof(StreamerTypeConverter<ImageCollectionStreamer>))]
    public class ImageCollectionStreamer
    {
        public ImageCollectionStreamer() { }
        public ImageCollectionStreamer(ImageCollection owner) { }
        public byte[] Data { get; set; } = new byte[0];
    }
}
