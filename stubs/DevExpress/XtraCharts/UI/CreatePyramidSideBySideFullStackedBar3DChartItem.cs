namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for PyramidSideBySideFullStackedBar3D charts.</summary>
    public class CreatePyramidSideBySideFullStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreatePyramidSideBySideFullStackedBar3DChartItem() : base("PyramidSideBySideFullStackedBar3D") { }
    }
}
