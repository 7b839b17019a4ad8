namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RadarPoint charts.</summary>
    public class CreateRadarPointChartItem : ChartCommandGalleryItem
    {
        public CreateRadarPointChartItem() : base("RadarPoint") { }
    }
}
