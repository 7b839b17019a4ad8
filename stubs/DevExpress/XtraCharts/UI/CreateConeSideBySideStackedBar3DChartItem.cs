namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for ConeSideBySideStackedBar3D charts.</summary>
    public class CreateConeSideBySideStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateConeSideBySideStackedBar3DChartItem() : base("ConeSideBySideStackedBar3D") { }
    }
}
