using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (2DArea).</summary>
    public class ChartControlCommandGalleryItemGroup2DArea : GalleryItemGroup
    {
    }
}
