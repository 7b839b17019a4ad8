namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for FullStackedArea3D charts.</summary>
    public class CreateFullStackedArea3DChartItem : ChartCommandGalleryItem
    {
        public CreateFullStackedArea3DChartItem() : base("FullStackedArea3D") { }
    }
}
