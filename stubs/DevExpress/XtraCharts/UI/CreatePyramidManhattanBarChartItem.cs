namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for PyramidManhattanBar charts.</summary>
    public class CreatePyramidManhattanBarChartItem : ChartCommandGalleryItem
    {
        public CreatePyramidManhattanBarChartItem() : base("PyramidManhattanBar") { }
    }
}
