namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Switches to the day view.</summary>
    public class SwitchToDayViewItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.ActiveViewType = SchedulerViewType.Day; }
    }
}
