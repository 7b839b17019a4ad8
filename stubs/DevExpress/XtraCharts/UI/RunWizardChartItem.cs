namespace DevExpress.XtraCharts.UI
{
    /// <summary>Chart command RunWizardChartItem.</summary>
    public class RunWizardChartItem : ChartCommandBarItem
    {
    }
}
