namespace DevExpress.XtraScheduler.UI
{
    /// <summary>Shows the view ungrouped.</summary>
    public class GroupByNoneItem : SchedulerCommandBarItem
    {
        protected override void Execute(SchedulerControl control) { control.GroupType = SchedulerGroupType.None; control.Invalidate(); }
    }
}
