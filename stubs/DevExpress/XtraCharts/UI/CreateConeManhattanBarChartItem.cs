namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for ConeManhattanBar charts.</summary>
    public class CreateConeManhattanBarChartItem : ChartCommandGalleryItem
    {
        public CreateConeManhattanBarChartItem() : base("ConeManhattanBar") { }
    }
}
