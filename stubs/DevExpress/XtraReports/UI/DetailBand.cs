namespace DevExpress.XtraReports.UI
{
    // Printed once per data row, in the order of SortFields.
    public class DetailBand : Band
    {
        public GroupFieldCollection SortFields { get; } = new GroupFieldCollection();
    }
}
