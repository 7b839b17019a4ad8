using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (Radar).</summary>
    public class ChartControlCommandGalleryItemGroupRadar : GalleryItemGroup
    {
    }
}
