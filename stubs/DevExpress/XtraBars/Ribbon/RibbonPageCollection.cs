using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace DevExpress.XtraBars.Ribbon
{
    public class RibbonPageCollection : Collection<RibbonPage>
    {
        readonly RibbonControl ribbon;
        public RibbonPageCollection(RibbonControl ribbon) { this.ribbon = ribbon; }
        internal event EventHandler Changed;
        public RibbonPage this[string text] { get { return this.FirstOrDefault(p => p.Text == text || p.Name == text); } }
        public void AddRange(RibbonPage[] pages) { foreach (var p in pages) Add(p); }
        protected override void InsertItem(int index, RibbonPage item) { item.Ribbon = ribbon; item.Changed += OnChanged; base.InsertItem(index, item); OnChanged(this, EventArgs.Empty); }
        protected override void RemoveItem(int index) { this[index].Changed -= OnChanged; base.RemoveItem(index); OnChanged(this, EventArgs.Empty); }
        protected override void ClearItems() { foreach (var p in this) p.Changed -= OnChanged; base.ClearItems(); OnChanged(this, EventArgs.Empty); }
        void OnChanged(object sender, EventArgs e) { Changed?.Invoke(this, EventArgs.Empty); }
    }
}
