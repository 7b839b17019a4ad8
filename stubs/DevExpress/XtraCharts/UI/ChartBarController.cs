using System.Collections.ObjectModel;
using System.ComponentModel;
using DevExpress.XtraBars;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Binds its chart command items to a chart.</summary>
    public class ChartBarController : Component, ISupportInitialize
    {
        ChartControl control;
        public ChartBarController() { }
        public ChartBarController(IContainer container) { if (container != null) container.Add(this); }
        public Collection<BarItem> BarItems { get; } = new Collection<BarItem>();
        public ChartControl Control
        {
            get { return control; }
            set
            {
                control = value;
                foreach (var i in BarItems)
                {
                    if (i is ChartCommandBarItem c) c.Control = value;
                    if (i is ChartCommandBarSubItem s) s.Control = value;
                }
            }
        }
        public void BeginInit() { }
        public void EndInit() { Control = control; }
    }
}
