namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for SideBySideRangeBar charts.</summary>
    public class CreateSideBySideRangeBarChartItem : ChartCommandGalleryItem
    {
        public CreateSideBySideRangeBarChartItem() : base("SideBySideRangeBar") { }
    }
}
