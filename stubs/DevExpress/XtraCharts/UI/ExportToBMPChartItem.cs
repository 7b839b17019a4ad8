namespace DevExpress.XtraCharts.UI
{
    /// <summary>Exports the chart as BMP.</summary>
    public class ExportToBMPChartItem : ChartExportChartItem
    {
        public ExportToBMPChartItem() : base(System.Drawing.Imaging.ImageFormat.Bmp, "bmp") { }
    }
}
