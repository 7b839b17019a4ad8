namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Moves the view to today.</summary>
    public class GotoTodayItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.GoToToday(); }
    }
}
