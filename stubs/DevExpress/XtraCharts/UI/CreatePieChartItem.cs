namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Pie charts.</summary>
    public class CreatePieChartItem : ChartCommandGalleryItem
    {
        public CreatePieChartItem() : base("Pie") { }
    }
}
