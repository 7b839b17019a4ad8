using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (Polar).</summary>
    public class ChartControlCommandGalleryItemGroupPolar : GalleryItemGroup
    {
    }
}
