namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for CylinderFullStackedBar3D charts.</summary>
    public class CreateCylinderFullStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateCylinderFullStackedBar3DChartItem() : base("CylinderFullStackedBar3D") { }
    }
}
