using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (3DPie).</summary>
    public class ChartControlCommandGalleryItemGroup3DPie : GalleryItemGroup
    {
    }
}
