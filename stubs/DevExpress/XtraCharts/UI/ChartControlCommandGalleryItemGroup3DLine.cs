using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (3DLine).</summary>
    public class ChartControlCommandGalleryItemGroup3DLine : GalleryItemGroup
    {
    }
}
