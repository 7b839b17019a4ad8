namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for PyramidStackedBar3D charts.</summary>
    public class CreatePyramidStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreatePyramidStackedBar3DChartItem() : base("PyramidStackedBar3D") { }
    }
}
