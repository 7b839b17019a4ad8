namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Groups the view by resource.</summary>
    public class GroupByResourceItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.GroupType = SchedulerGroupType.Resource; control.Invalidate(); }
    }
}
