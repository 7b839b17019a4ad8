namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Moves the view back by its length.</summary>
    public class NavigateViewBackwardItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.Start = control.Start.AddDays(-control.ActiveView.VisibleDays); }
    }
}
