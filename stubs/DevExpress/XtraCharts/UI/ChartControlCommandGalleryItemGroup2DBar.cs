using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (2DBar).</summary>
    public class ChartControlCommandGalleryItemGroup2DBar : GalleryItemGroup
    {
    }
}
