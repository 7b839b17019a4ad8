namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Stock charts.</summary>
    public class CreateStockChartItem : ChartCommandGalleryItem
    {
        public CreateStockChartItem() : base("Stock") { }
    }
}
