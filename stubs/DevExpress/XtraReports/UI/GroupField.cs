namespace DevExpress.XtraReports.UI
{
    public class GroupField
    {
        public GroupField() { SortOrder = XRColumnSortOrder.Ascending; }
        public GroupField(string fieldName) : this(fieldName, XRColumnSortOrder.Ascending) { }
        public GroupField(string fieldName, XRColumnSortOrder sortOrder) { FieldName = fieldName; SortOrder = sortOrder; }
        public string FieldName { get; set; }
        public XRColumnSortOrder SortOrder { get; set; }
    }
}
