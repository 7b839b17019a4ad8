namespace DevExpress.XtraCharts.UI
{
    /// <summary>Chart command LoadTemplateChartItem.</summary>
    public class LoadTemplateChartItem : ChartCommandBarItem
    {
    }
}
