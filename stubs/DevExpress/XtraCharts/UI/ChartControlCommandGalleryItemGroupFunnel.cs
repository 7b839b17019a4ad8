using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (Funnel).</summary>
    public class ChartControlCommandGalleryItemGroupFunnel : GalleryItemGroup
    {
    }
}
