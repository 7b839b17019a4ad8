namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StackedLine charts.</summary>
    public class CreateStackedLineChartItem : ChartCommandGalleryItem
    {
        public CreateStackedLineChartItem() : base("StackedLine") { }
    }
}
