using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraBars
{
    public class Bars : List<Bar>
    {
        readonly BarManager manager;
        public Bars(BarManager manager) { this.manager = manager; }
        public Bar this[string name] { get { return this.FirstOrDefault(b => b.BarName == name); } }
        public new void Add(Bar bar) { bar.Manager = manager; base.Add(bar); manager.OnBarsChanged(); }
        public new void AddRange(IEnumerable<Bar> bars) { foreach (var b in bars) { b.Manager = manager; base.Add(b); } manager.OnBarsChanged(); }
        public new bool Remove(Bar bar) { var r = base.Remove(bar); manager.OnBarsChanged(); return r; }
    }
}
