namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RangeBar charts.</summary>
    public class CreateRangeBarChartItem : ChartCommandGalleryItem
    {
        public CreateRangeBarChartItem() : base("RangeBar") { }
    }
}
