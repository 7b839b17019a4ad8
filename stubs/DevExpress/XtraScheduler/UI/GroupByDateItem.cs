namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Groups the view by date.</summary>
    public class GroupByDateItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.GroupType = SchedulerGroupType.Date; control.Invalidate(); }
    }
}
