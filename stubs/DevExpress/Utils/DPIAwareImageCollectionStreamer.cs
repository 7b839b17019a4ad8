using System;

namespace DevExpress.Utils
{
    [Serializable, System.ComponentModel.TypeConverter(typeof(StreamerTypeConverter<DPIAwareImageCollectionStreamer>))]
    public class DPIAwareImageCollectionStreamer : ImageCollectionStreamer
    {
        public DPIAwareImageCollectionStreamer() { }
        public DPIAwareImageCollectionStreamer(DPIAwareImageCollection owner) { }
    }
}
