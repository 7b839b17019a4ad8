using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraBars
{
    // All items of a BarManager.
    public class BarManagerItems : List<BarItem>
    {
        readonly BarManager manager;
        public BarManagerItems(BarManager manager) { this.manager = manager; }
        public BarItem this[string name] { get { return this.FirstOrDefault(i => i.Name == name); } }
        public new void Add(BarItem item) { if (Contains(item)) return; base.Add(item); item.Manager = manager; }
        public new void AddRange(IEnumerable<BarItem> items) { foreach (var i in items) Add(i); }
        public new bool Remove(BarItem item)
        {
            foreach (var l in item.Links.ToArray()) l.Links?.Remove(l);
            return base.Remove(item);
        }
        public BarItem FindById(int id) { return this.FirstOrDefault(i => i.Id == id); }
        public BarButtonItem CreateButton(string caption) { var b = new BarButtonItem(manager, caption); Add(b); return b; }
    }
}
