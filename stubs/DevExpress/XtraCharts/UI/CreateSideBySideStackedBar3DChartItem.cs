namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for SideBySideStackedBar3D charts.</summary>
    public class CreateSideBySideStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateSideBySideStackedBar3DChartItem() : base("SideBySideStackedBar3D") { }
    }
}
