namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for StackedBar3D charts.</summary>
    public class CreateStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateStackedBar3DChartItem() : base("StackedBar3D") { }
    }
}
