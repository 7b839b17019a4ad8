namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StackedArea charts.</summary>
    public class CreateStackedAreaChartItem : ChartCommandGalleryItem
    {
        public CreateStackedAreaChartItem() : base("StackedArea") { }
    }
}
