namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for FullStackedBar charts.</summary>
    public class CreateFullStackedBarChartItem : ChartCommandGalleryItem
    {
        public CreateFullStackedBarChartItem() : base("FullStackedBar") { }
    }
}
