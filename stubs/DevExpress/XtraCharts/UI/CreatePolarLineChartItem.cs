namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for PolarLine charts.</summary>
    public class CreatePolarLineChartItem : ChartCommandGalleryItem
    {
        public CreatePolarLineChartItem() : base("PolarLine") { }
    }
}
