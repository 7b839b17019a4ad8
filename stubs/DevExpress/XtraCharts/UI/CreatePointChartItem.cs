namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for Point charts.</summary>
    public class CreatePointChartItem : ChartCommandGalleryItem
    {
        public CreatePointChartItem() : base("Point") { }
    }
}
