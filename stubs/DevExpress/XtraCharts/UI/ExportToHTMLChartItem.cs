namespace DevExpress.XtraCharts.UI
{
    /// <summary>Exports the chart (written as a PNG image by this stand-in).</summary>
    public class ExportToHTMLChartItem : ChartExportChartItem
    {
        public ExportToHTMLChartItem() : base(System.Drawing.Imaging.ImageFormat.Png, "png") { }
    }
}
