namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Switches to the timeline view.</summary>
    public class SwitchToTimelineViewItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.ActiveViewType = SchedulerViewType.Timeline; }
    }
}
