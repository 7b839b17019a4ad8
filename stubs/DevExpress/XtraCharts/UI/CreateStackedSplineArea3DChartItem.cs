namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StackedSplineArea3D charts.</summary>
    public class CreateStackedSplineArea3DChartItem : ChartCommandGalleryItem
    {
        public CreateStackedSplineArea3DChartItem() : base("StackedSplineArea3D") { }
    }
}
