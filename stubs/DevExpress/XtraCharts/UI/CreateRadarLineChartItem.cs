namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RadarLine charts.</summary>
    public class CreateRadarLineChartItem : ChartCommandGalleryItem
    {
        public CreateRadarLineChartItem() : base("RadarLine") { }
    }
}
