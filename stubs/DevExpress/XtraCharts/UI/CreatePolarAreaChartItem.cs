namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for PolarArea charts.</summary>
    public class CreatePolarAreaChartItem : ChartCommandGalleryItem
    {
        public CreatePolarAreaChartItem() : base("PolarArea") { }
    }
}
