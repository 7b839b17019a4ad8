using System.Collections.ObjectModel;
using System.ComponentModel;
using DevExpress.XtraBars;

namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Binds its scheduler command items to a scheduler.</summary>
    public class SchedulerBarController : Component, ISupportInitialize
    {
        SchedulerControl control;
        public SchedulerBarController() { }
        public SchedulerBarController(IContainer container) { container?.Add(this); }
        public Collection<BarItem> BarItems { get; } = new Collection<BarItem>();
        public SchedulerControl Control
        {
            get { return control; }
            set { control = value; foreach (var i in BarItems) if (i is SchedulerCommandBarItem c) c.SchedulerControl = value; }
        }
        public void BeginInit() { }
        public void EndInit() { Control = control; }
    }
}
