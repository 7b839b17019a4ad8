namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Funnel charts.</summary>
    public class CreateFunnelChartItem : ChartCommandGalleryItem
    {
        public CreateFunnelChartItem() : base("Funnel") { }
    }
}
