namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Line charts.</summary>
    public class CreateLineChartItem : ChartCommandGalleryItem
    {
        public CreateLineChartItem() : base("Line") { }
    }
}
