namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Switches to the week view.</summary>
    public class SwitchToWeekViewItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.ActiveViewType = SchedulerViewType.Week; }
    }
}
