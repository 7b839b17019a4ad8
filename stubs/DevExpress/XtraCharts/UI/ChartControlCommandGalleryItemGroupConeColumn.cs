using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (ConeColumn).</summary>
    public class ChartControlCommandGalleryItemGroupConeColumn : GalleryItemGroup
    {
    }
}
