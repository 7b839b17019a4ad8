namespace DevExpress.XtraCharts.UI
{
    /// <summary>Exports the chart as TIFF.</summary>
    public class ExportToTIFFChartItem : ChartExportChartItem
    {
        public ExportToTIFFChartItem() : base(System.Drawing.Imaging.ImageFormat.Tiff, "tiff") { }
    }
}
