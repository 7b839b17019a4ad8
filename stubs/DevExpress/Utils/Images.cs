using System.Collections.Generic;
using System.Drawing;

namespace DevExpress.Utils
{
    // The images of an ImageCollection with their keys.
    public class Images
    {
        readonly List<Image> list = new List<Image>();
        readonly List<string> keys = new List<string>();
        public int Count { get { return list.Count; } }
        public Image this[int index] { get { return list[index]; } }
        public Image this[string key] { get { var i = keys.IndexOf(key); return i < 0 ? null : list[i]; } }
        public List<string> Keys { get { return keys; } }
        public int Add(Image image) { return Add(image, ""); }
        public int Add(Image image, string key) { list.Add(image); keys.Add(key); return list.Count - 1; }
        public void AddRange(Image[] images) { foreach (var i in images) Add(i); }
        public void AddRange(DefaultImage[] images) { foreach (var i in images) Add(i.Image, i.Locator == null ? "" : i.Locator.Name); }
        public void SetKeyName(int index, string key) { while (keys.Count <= index) { keys.Add(""); list.Add(null); } keys[index] = key; }
        public void Clear() { list.Clear(); keys.Clear(); }
    }
}
