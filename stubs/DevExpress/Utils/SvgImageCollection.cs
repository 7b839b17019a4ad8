using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using DevExpress.Utils.Svg;

namespace DevExpress.Utils
{
    // Named SVG images.
    public class SvgImageCollection : Component, System.ComponentModel.ISupportInitialize
    {
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
        readonly List<KeyValuePair<string, SvgImage>> items = new List<KeyValuePair<string, SvgImage>>();
        public SvgImageCollection() { }
        public SvgImageCollection(IContainer container) { container?.Add(this); }
        public Size ImageSize { get; set; } = new Size(16, 16);
        public int Count { get { return items.Count; } }

        public void Add(string key, SvgImage image) { items.Add(new KeyValuePair<string, SvgImage>(key, image)); }
        /// <summary>
        /// Ignores the URI and stores a blank SvgImage, where the library loads the image the URI
        /// points to.
        /// </summary>
        public void Add(string key, string uri) { items.Add(new KeyValuePair<string, SvgImage>(key, new SvgImage())); }

        public SvgImage this[string key] { get { var i = IndexOf(key); return i < 0 ? null : items[i].Value; } }
        public SvgImage this[int index] { get { return items[index].Value; } }
        public int IndexOf(string key) { return items.FindIndex(p => p.Key == key); }

        public Image GetImage(string key, ISvgPaletteProvider palette, Size size)
        {
            var img = this[key];
            return img == null ? null : img.Render(size, palette);
        }
        public Image GetImage(int index, ISvgPaletteProvider palette, Size size) { return this[index].Render(size, palette); }
        public Image GetImage(int index) { return this[index].Render(ImageSize); }
    }
}
