namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for SplineArea3D charts.</summary>
    public class CreateSplineArea3DChartItem : ChartCommandGalleryItem
    {
        public CreateSplineArea3DChartItem() : base("SplineArea3D") { }
    }
}
