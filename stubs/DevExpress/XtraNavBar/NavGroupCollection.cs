using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.XtraNavBar
{
    public class NavGroupCollection : Collection<NavBarGroup>
    {
        readonly NavBarControl navBar;
        public NavGroupCollection(NavBarControl navBar) { this.navBar = navBar; }
        internal event EventHandler Changed;
        public NavBarGroup this[string name] { get { return this.FirstOrDefault(g => g.Name == name) ?? this.FirstOrDefault(g => g.Caption == name); } }
        public NavBarGroup Add() { var g = new NavBarGroup(); Add(g); return g; }
        public void AddRange(NavBarGroup[] groups) { foreach (var g in groups) Add(g); }
        protected override void InsertItem(int index, NavBarGroup item) { item.NavBar = navBar; item.Changed += OnChanged; base.InsertItem(index, item); OnChanged(this, EventArgs.Empty); }
        protected override void RemoveItem(int index) { this[index].Changed -= OnChanged; base.RemoveItem(index); OnChanged(this, EventArgs.Empty); }
        protected override void ClearItems() { foreach (var g in this) g.Changed -= OnChanged; base.ClearItems(); OnChanged(this, EventArgs.Empty); }
        void OnChanged(object s, EventArgs e) { Changed?.Invoke(this, EventArgs.Empty); }
    }
}
