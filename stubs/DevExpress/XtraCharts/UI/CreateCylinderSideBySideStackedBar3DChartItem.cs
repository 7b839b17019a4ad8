namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for CylinderSideBySideStackedBar3D charts.</summary>
    public class CreateCylinderSideBySideStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateCylinderSideBySideStackedBar3DChartItem() : base("CylinderSideBySideStackedBar3D") { }
    }
}
