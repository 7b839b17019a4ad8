namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Moves the view forward by its length.</summary>
    public class NavigateViewForwardItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.Start = control.Start.AddDays(control.ActiveView.VisibleDays); }
    }
}
