namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RotatedFullStackedBar charts.</summary>
    public class CreateRotatedFullStackedBarChartItem : ChartCommandGalleryItem
    {
        public CreateRotatedFullStackedBarChartItem() : base("RotatedFullStackedBar") { }
    }
}
