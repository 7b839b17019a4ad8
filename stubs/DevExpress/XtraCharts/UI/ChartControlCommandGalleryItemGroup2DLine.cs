using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (2DLine).</summary>
    public class ChartControlCommandGalleryItemGroup2DLine : GalleryItemGroup
    {
    }
}
