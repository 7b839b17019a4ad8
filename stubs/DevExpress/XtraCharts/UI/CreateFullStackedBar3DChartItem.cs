namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for FullStackedBar3D charts.</summary>
    public class CreateFullStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateFullStackedBar3DChartItem() : base("FullStackedBar3D") { }
    }
}
