namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for ConeBar3D charts.</summary>
    public class CreateConeBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateConeBar3DChartItem() : base("ConeBar3D") { }
    }
}
