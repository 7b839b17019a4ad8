namespace DevExpress.XtraCharts.UI
{
    /// <summary>Shows the print preview of the chart.</summary>
    public class PrintPreviewChartItem : ChartCommandBarItem
    {
        protected override void Execute(ChartControl chart) { chart.ShowPrintPreview(); }
    }
}
