namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StackedBar charts.</summary>
    public class CreateStackedBarChartItem : ChartCommandGalleryItem
    {
        public CreateStackedBarChartItem() : base("StackedBar") { }
    }
}
