using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.XtraNavBar
{
    public class NavItemCollection : Collection<NavBarItem>
    {
        readonly NavBarControl navBar;
        public NavItemCollection(NavBarControl navBar) { this.navBar = navBar; }
        internal event EventHandler Changed;
        public NavBarItem this[string name] { get { return this.FirstOrDefault(i => i.Name == name); } }
        public NavBarItem Add(string caption) { var i = new NavBarItem(caption); Add(i); return i; }
        public void AddRange(NavBarItem[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, NavBarItem item) { item.NavBar = navBar; item.Changed += OnChanged; base.InsertItem(index, item); }
        void OnChanged(object s, EventArgs e) { Changed?.Invoke(this, EventArgs.Empty); }
    }
}
