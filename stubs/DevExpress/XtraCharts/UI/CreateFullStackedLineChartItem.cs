namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for FullStackedLine charts.</summary>
    public class CreateFullStackedLineChartItem : ChartCommandGalleryItem
    {
        public CreateFullStackedLineChartItem() : base("FullStackedLine") { }
    }
}
