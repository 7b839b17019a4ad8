namespace DevExpress.XtraCharts.UI
{
    /// <summary>Sub menu of chart export commands.</summary>
    public class CreateExportBaseItem : ChartCommandBarSubItem
    {
    }
}
