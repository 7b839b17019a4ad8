namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Spline charts.</summary>
    public class CreateSplineChartItem : ChartCommandGalleryItem
    {
        public CreateSplineChartItem() : base("Spline") { }
    }
}
