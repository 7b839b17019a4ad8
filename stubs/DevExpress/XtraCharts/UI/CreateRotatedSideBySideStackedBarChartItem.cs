namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RotatedSideBySideStackedBar charts.</summary>
    public class CreateRotatedSideBySideStackedBarChartItem : ChartCommandGalleryItem
    {
        public CreateRotatedSideBySideStackedBarChartItem() : base("RotatedSideBySideStackedBar") { }
    }
}
