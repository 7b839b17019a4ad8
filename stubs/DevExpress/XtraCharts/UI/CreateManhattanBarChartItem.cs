namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for ManhattanBar charts.</summary>
    public class CreateManhattanBarChartItem : ChartCommandGalleryItem
    {
        public CreateManhattanBarChartItem() : base("ManhattanBar") { }
    }
}
