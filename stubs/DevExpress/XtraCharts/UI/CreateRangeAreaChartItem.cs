namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RangeArea charts.</summary>
    public class CreateRangeAreaChartItem : ChartCommandGalleryItem
    {
        public CreateRangeAreaChartItem() : base("RangeArea") { }
    }
}
