using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (2DPie).</summary>
    public class ChartControlCommandGalleryItemGroup2DPie : GalleryItemGroup
    {
    }
}
