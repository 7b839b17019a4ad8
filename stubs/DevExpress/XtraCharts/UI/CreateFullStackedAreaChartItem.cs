namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for FullStackedArea charts.</summary>
    public class CreateFullStackedAreaChartItem : ChartCommandGalleryItem
    {
        public CreateFullStackedAreaChartItem() : base("FullStackedArea") { }
    }
}
