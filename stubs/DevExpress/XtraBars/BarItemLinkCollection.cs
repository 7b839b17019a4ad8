using System;
using System.Collections;
using System.Collections.Generic;

namespace DevExpress.XtraBars
{
    // Links of a bar, menu, sub-menu or ribbon group, in order.
    public class BarItemLinkCollection : IEnumerable<BarItemLink>, IList
    {
        readonly List<BarItemLink> links = new List<BarItemLink>();
        public BarItemLinkCollection(object owner) { Owner = owner; }
        public object Owner { get; private set; }
        public event EventHandler CollectionChanged;
        public int Count { get { return links.Count; } }
        public BarItemLink this[int index] { get { return links[index]; } }

        public BarItemLink Add(BarItem item) { return Insert(links.Count, item); }
        public BarItemLink Add(BarItem item, bool beginGroup) { var l = Add(item); l.BeginGroup = beginGroup; return l; }
        public BarItemLink Add(BarItem item, bool beginGroup, string keyTip) { var l = Add(item, beginGroup); l.KeyTip = keyTip; return l; }
        public BarItemLink Add(BarItem item, string keyTip) { var l = Add(item); l.KeyTip = keyTip; return l; }
        public void AddRange(BarItem[] items) { foreach (var i in items) Add(i); }
        public BarItemLink Insert(int index, BarItem item)
        {
            var link = item.CreateLink(this);
            link.Links = this;
            links.Insert(index, link);
            item.Links.links.Add(link);
            link.Changed += (s, e) => OnChanged();
            OnChanged();
            return link;
        }
        public BarItemLink Insert(BarItemLink before, BarItem item) { return Insert(Math.Max(0, links.IndexOf(before)), item); }
        public void Remove(BarItemLink link)
        {
            if (!links.Remove(link)) return;
            link.Item.Links.links.Remove(link);
            link.Links = null;
            OnChanged();
        }
        public void RemoveAt(int index) { Remove(links[index]); }
        public void Remove(BarItem item) { foreach (var l in links.ToArray()) if (l.Item == item) Remove(l); }
        public void Clear() { foreach (var l in links.ToArray()) Remove(l); }
        public bool Contains(BarItem item) { return links.Exists(l => l.Item == item); }
        public int IndexOf(BarItemLink link) { return links.IndexOf(link); }
        void OnChanged() { CollectionChanged?.Invoke(this, EventArgs.Empty); }

        public IEnumerator<BarItemLink> GetEnumerator() { return links.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return links.GetEnumerator(); }
        object IList.this[int index] { get { return links[index]; } set { throw new NotSupportedException(); } }
        bool IList.IsReadOnly { get { return false; } }
        bool IList.IsFixedSize { get { return false; } }
        int IList.Add(object value) { Add((BarItem)value); return links.Count - 1; }
        bool IList.Contains(object value) { return links.Contains(value as BarItemLink); }
        int IList.IndexOf(object value) { return links.IndexOf(value as BarItemLink); }
        void IList.Insert(int index, object value) { Insert(index, (BarItem)value); }
        void IList.Remove(object value) { Remove((BarItemLink)value); }
        bool ICollection.IsSynchronized { get { return false; } }
        object ICollection.SyncRoot { get { return links; } }
        void ICollection.CopyTo(Array array, int index) { ((ICollection)links).CopyTo(array, index); }
    }
}
