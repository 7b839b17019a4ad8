namespace DevExpress.XtraBars.Ribbon
{
    public class ReduceOperation
    {
        public ReduceOperation() { }
        public ReduceOperation(RibbonPageGroup group, ReduceOperationType operation, ReduceOperationBehavior behavior) { Group = group; Operation = operation; Behavior = behavior; }
        public RibbonPageGroup Group { get; set; }
        public string GroupName { get; set; }
        public ReduceOperationType Operation { get; set; }
        public ReduceOperationBehavior Behavior { get; set; }
        public int ItemLinkIndex { get; set; }
        public int ItemLinksCount { get; set; }
    }
}
