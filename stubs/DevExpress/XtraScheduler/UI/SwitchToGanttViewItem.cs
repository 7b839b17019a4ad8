namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Switches to the Gantt view.</summary>
    public class SwitchToGanttViewItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.ActiveViewType = SchedulerViewType.Gantt; }
    }
}
