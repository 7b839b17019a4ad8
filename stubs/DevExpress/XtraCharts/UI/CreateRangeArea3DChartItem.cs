namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for RangeArea3D charts.</summary>
    public class CreateRangeArea3DChartItem : ChartCommandGalleryItem
    {
        public CreateRangeArea3DChartItem() : base("RangeArea3D") { }
    }
}
