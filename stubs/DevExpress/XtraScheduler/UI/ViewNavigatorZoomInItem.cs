namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Shows fewer days.</summary>
    public class ViewNavigatorZoomInItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.ActiveView.VisibleDays = System.Math.Max(1, control.ActiveView.VisibleDays / 2); control.Invalidate(); }
    }
}
