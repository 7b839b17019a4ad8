namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for SideBySideStackedBar charts.</summary>
    public class CreateSideBySideStackedBarChartItem : ChartCommandGalleryItem
    {
        public CreateSideBySideStackedBarChartItem() : base("SideBySideStackedBar") { }
    }
}
