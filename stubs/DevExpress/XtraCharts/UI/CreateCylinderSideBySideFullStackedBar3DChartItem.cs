namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery item for CylinderSideBySideFullStackedBar3D charts.</summary>
    public class CreateCylinderSideBySideFullStackedBar3DChartItem : ChartCommandGalleryItem
    {
        public CreateCylinderSideBySideFullStackedBar3DChartItem() : base("CylinderSideBySideFullStackedBar3D") { }
    }
}
