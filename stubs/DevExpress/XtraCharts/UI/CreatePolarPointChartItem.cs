namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for PolarPoint charts.</summary>
    public class CreatePolarPointChartItem : ChartCommandGalleryItem
    {
        public CreatePolarPointChartItem() : base("PolarPoint") { }
    }
}
