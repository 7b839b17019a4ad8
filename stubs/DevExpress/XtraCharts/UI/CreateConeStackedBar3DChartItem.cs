namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for ConeStackedBar3D charts.</summary>
    public class CreateConeStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateConeStackedBar3DChartItem() : base("ConeStackedBar3D") { }
    }
}
