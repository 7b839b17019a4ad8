using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (3DArea).</summary>
    public class ChartControlCommandGalleryItemGroup3DArea : GalleryItemGroup
    {
    }
}
