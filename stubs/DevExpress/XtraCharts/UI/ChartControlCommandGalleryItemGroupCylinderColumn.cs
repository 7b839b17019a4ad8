using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (CylinderColumn).</summary>
    public class ChartControlCommandGalleryItemGroupCylinderColumn : GalleryItemGroup
    {
    }
}
