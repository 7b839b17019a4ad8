namespace DevExpress.XtraCharts.UI
{
    /// <summary>Prints the chart.</summary>
    public class PrintChartItem : ChartCommandBarItem
    {
        protected override void Execute(ChartControl chart) { chart.Print(); }
    }
}
