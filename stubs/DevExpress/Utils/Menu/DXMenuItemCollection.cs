using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.Utils.Menu
{
    public class DXMenuItemCollection : Collection<DXMenuItem>
    {
        readonly DXSubMenuItem owner;
        public DXMenuItemCollection(DXSubMenuItem owner) { this.owner = owner; }
        public DXMenuItem this[string caption] { get { return this.FirstOrDefault(i => i.Caption == caption); } }
        public void AddRange(DXMenuItem[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, DXMenuItem item) { item.Collection = owner; base.InsertItem(index, item); }
    }
}
