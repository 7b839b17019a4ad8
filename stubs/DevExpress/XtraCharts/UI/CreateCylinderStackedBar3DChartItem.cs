namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for CylinderStackedBar3D charts.</summary>
    public class CreateCylinderStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateCylinderStackedBar3DChartItem() : base("CylinderStackedBar3D") { }
    }
}
