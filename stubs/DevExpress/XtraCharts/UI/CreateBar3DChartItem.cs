namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Bar3D charts.</summary>
    public class CreateBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateBar3DChartItem() : base("Bar3D") { }
    }
}
