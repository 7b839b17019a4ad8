namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for CandleStick charts.</summary>
    public class CreateCandleStickChartItem : ChartCommandGalleryItem
    {
        public CreateCandleStickChartItem() : base("CandleStick") { }
    }
}
