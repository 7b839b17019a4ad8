using DevExpress.XtraBars;

namespace DevExpress.XtraScheduler.UI
{
    /// <summary>A bar button that runs a command on the scheduler its controller is bound to.</summary>
    public class SchedulerCommandBarItem : BarButtonItem
    {
        public SchedulerControl SchedulerControl { get; set; }
        protected override void OnClick(BarItemLink link) { base.OnClick(link); if (SchedulerControl != null) Execute(SchedulerControl); }
        protected virtual void Execute(SchedulerControl control) { }
    }
}
