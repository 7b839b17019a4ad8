namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for SideBySideFullStackedBar charts.</summary>
    public class CreateSideBySideFullStackedBarChartItem : ChartCommandGalleryItem
    {
        public CreateSideBySideFullStackedBarChartItem() : base("SideBySideFullStackedBar") { }
    }
}
