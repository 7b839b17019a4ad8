namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Switches to the work week view.</summary>
    public class SwitchToWorkWeekViewItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.ActiveViewType = SchedulerViewType.WorkWeek; }
    }
}
