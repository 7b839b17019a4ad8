namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Funnel3D charts.</summary>
    public class CreateFunnel3DChartItem : ChartCommandGalleryItem
    {
        public CreateFunnel3DChartItem() : base("Funnel3D") { }
    }
}
