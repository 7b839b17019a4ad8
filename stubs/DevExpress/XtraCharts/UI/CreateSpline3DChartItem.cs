namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Spline3D charts.</summary>
    public class CreateSpline3DChartItem : ChartCommandGalleryItem
    {
        public CreateSpline3DChartItem() : base("Spline3D") { }
    }
}
