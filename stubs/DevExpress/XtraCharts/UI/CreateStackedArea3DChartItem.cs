namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StackedArea3D charts.</summary>
    public class CreateStackedArea3DChartItem : ChartCommandGalleryItem
    {
        public CreateStackedArea3DChartItem() : base("StackedArea3D") { }
    }
}
