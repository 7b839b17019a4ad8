namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for SplineArea charts.</summary>
    public class CreateSplineAreaChartItem : ChartCommandGalleryItem
    {
        public CreateSplineAreaChartItem() : base("SplineArea") { }
    }
}
