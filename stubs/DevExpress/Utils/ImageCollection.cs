using System.ComponentModel;
using System.Drawing;

namespace DevExpress.Utils
{
    // A list of images of one size, indexed by number or key.
    public class ImageCollection : Component, System.ComponentModel.ISupportInitialize
    {
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        public ImageCollection() { Images = new Images(); }
        public ImageCollection(IContainer container) : this() { container?.Add(this); }
        public Images Images { get; private set; }
        public Size ImageSize { get; set; } = new Size(16, 16);
        public Color TransparentColor { get; set; }
        /// <summary>
        /// Setting ImageStream only stores the streamer here and adds no images, while DevExpress
        /// loads the stored images into Images.
        /// </summary>
        public ImageCollectionStreamer ImageStream { get; set; }
        public int Count { get { return Images.Count; } }
        public void AddImage(Image image) { Images.Add(image); }
        public void AddImage(Image image, string key) { Images.Add(image, key); }
        public static Image GetImageListImage(object images, int index)
        {
            var c = images as ImageCollection;
            if (c != null) return index >= 0 && index < c.Count ? c.Images[index] : null;
            var l = images as System.Windows.Forms.ImageList;
            return l != null && index >= 0 && index < l.Images.Count ? l.Images[index] : null;
        }
    }
}
