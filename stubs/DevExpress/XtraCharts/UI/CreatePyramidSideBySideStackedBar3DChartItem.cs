namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for PyramidSideBySideStackedBar3D charts.</summary>
    public class CreatePyramidSideBySideStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreatePyramidSideBySideStackedBar3DChartItem() : base("PyramidSideBySideStackedBar3D") { }
    }
}
