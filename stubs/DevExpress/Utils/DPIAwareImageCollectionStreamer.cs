using System;

namespace DevExpress.Utils
{
    [Serializable]
    public class DPIAwareImageCollectionStreamer
    {
        public DPIAwareImageCollectionStreamer() { }
        public DPIAwareImageCollectionStreamer(DPIAwareImageCollection owner) { }
    }
}
