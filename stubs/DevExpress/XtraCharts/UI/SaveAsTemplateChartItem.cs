namespace DevExpress.XtraCharts.UI
{
    /// <summary>Chart command SaveAsTemplateChartItem.</summary>
    public class SaveAsTemplateChartItem : ChartCommandBarItem
    {
    }
}
