using System.ComponentModel;

namespace DevExpress.XtraBars.Ribbon
{
    public class GalleryItemGroup : Component
    {
        public GalleryItemGroup() { Items = new GalleryItemCollection(this); }
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
        public object Tag { get; set; }
        public GalleryItemCollection Items { get; private set; }
    }
}
