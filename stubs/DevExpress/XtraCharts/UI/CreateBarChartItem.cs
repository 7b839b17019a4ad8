namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Bar charts.</summary>
    public class CreateBarChartItem : ChartCommandGalleryItem
    {
        public CreateBarChartItem() : base("Bar") { }
    }
}
