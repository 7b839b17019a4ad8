namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for PyramidFullStackedBar3D charts.</summary>
    public class CreatePyramidFullStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreatePyramidFullStackedBar3DChartItem() : base("PyramidFullStackedBar3D") { }
    }
}
