using System.ComponentModel;

namespace DevExpress.Utils
{
    public class DPIAwareImageCollection : ImageCollection
    {
        public DPIAwareImageCollection() { }
        public DPIAwareImageCollection(IContainer container) : base(container) { }
        public object Owner { get; set; }
        public DPIAwareImageCollectionStreamer Stream { get; set; }
    }
}
