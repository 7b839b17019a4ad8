namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Switches to the month view.</summary>
    public class SwitchToMonthViewItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.ActiveViewType = SchedulerViewType.Month; }
    }
}
