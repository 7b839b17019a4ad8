namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RotatedSideBySideFullStackedBar charts.</summary>
    public class CreateRotatedSideBySideFullStackedBarChartItem : ChartCommandGalleryItem
    {
        public CreateRotatedSideBySideFullStackedBarChartItem() : base("RotatedSideBySideFullStackedBar") { }
    }
}
