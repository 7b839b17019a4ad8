using System;

namespace DevExpress.Utils
{
    [Serializable, System.ComponentModel.TypeConverter(typeof(DevExpress.Utils.ResourceBytesConverter))]
    public class DPIAwareImageCollectionStreamer
    {
        public DPIAwareImageCollectionStreamer() { }
        public DPIAwareImageCollectionStreamer(DPIAwareImageCollection owner) { }
    }
}
