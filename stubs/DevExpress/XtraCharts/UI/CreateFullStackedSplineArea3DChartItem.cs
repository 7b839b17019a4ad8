namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for FullStackedSplineArea3D charts.</summary>
    public class CreateFullStackedSplineArea3DChartItem : ChartCommandGalleryItem
    {
        public CreateFullStackedSplineArea3DChartItem() : base("FullStackedSplineArea3D") { }
    }
}
