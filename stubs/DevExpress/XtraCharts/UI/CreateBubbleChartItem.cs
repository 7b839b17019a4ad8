namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Bubble charts.</summary>
    public class CreateBubbleChartItem : ChartCommandGalleryItem
    {
        public CreateBubbleChartItem() : base("Bubble") { }
    }
}
