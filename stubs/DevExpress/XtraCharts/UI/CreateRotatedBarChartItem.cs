namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RotatedBar charts.</summary>
    public class CreateRotatedBarChartItem : ChartCommandGalleryItem
    {
        public CreateRotatedBarChartItem() : base("RotatedBar") { }
    }
}
