namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RadarArea charts.</summary>
    public class CreateRadarAreaChartItem : ChartCommandGalleryItem
    {
        public CreateRadarAreaChartItem() : base("RadarArea") { }
    }
}
