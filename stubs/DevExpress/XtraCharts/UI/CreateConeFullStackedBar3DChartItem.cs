namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for ConeFullStackedBar3D charts.</summary>
    public class CreateConeFullStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateConeFullStackedBar3DChartItem() : base("ConeFullStackedBar3D") { }
    }
}
