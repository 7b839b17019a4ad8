namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for CylinderManhattanBar charts.</summary>
    public class CreateCylinderManhattanBarChartItem : ChartCommandGalleryItem
    {
        public CreateCylinderManhattanBarChartItem() : base("CylinderManhattanBar") { }
    }
}
