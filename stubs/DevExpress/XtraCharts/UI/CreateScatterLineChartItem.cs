namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for ScatterLine charts.</summary>
    public class CreateScatterLineChartItem : ChartCommandGalleryItem
    {
        public CreateScatterLineChartItem() : base("ScatterLine") { }
    }
}
