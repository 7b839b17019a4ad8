namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for PyramidBar3D charts.</summary>
    public class CreatePyramidBar3DChartItem : ChartCommandGalleryItem
    {
        public CreatePyramidBar3DChartItem() : base("PyramidBar3D") { }
    }
}
