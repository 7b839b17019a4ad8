namespace DevExpress.XtraReports.UI
{
    // Starts a group of rows with equal GroupFields values.
    public class GroupHeaderBand : Band
    {
        public GroupFieldCollection GroupFields { get; } = new GroupFieldCollection();
        public GroupUnion GroupUnion { get; set; }
    }
}
