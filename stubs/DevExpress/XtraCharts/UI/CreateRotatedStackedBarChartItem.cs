namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RotatedStackedBar charts.</summary>
    public class CreateRotatedStackedBarChartItem : ChartCommandGalleryItem
    {
        public CreateRotatedStackedBarChartItem() : base("RotatedStackedBar") { }
    }
}
