namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Shows more days.</summary>
    public class ViewNavigatorZoomOutItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.ActiveView.VisibleDays = control.ActiveView.VisibleDays * 2; control.Invalidate(); }
    }
}
