namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for ConeSideBySideFullStackedBar3D charts.</summary>
    public class CreateConeSideBySideFullStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateConeSideBySideFullStackedBar3DChartItem() : base("ConeSideBySideFullStackedBar3D") { }
    }
}
