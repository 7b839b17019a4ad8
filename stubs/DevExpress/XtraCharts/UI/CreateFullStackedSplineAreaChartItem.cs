namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for FullStackedSplineArea charts.</summary>
    public class CreateFullStackedSplineAreaChartItem : ChartCommandGalleryItem
    {
        public CreateFullStackedSplineAreaChartItem() : base("FullStackedSplineArea") { }
    }
}
