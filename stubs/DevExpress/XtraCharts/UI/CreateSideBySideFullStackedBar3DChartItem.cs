namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for SideBySideFullStackedBar3D charts.</summary>
    public class CreateSideBySideFullStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateSideBySideFullStackedBar3DChartItem() : base("SideBySideFullStackedBar3D") { }
    }
}
