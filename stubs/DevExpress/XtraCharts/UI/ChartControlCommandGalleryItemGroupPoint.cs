using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (Point).</summary>
    public class ChartControlCommandGalleryItemGroupPoint : GalleryItemGroup
    {
    }
}
