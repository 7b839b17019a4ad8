using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraCharts.UI
{
    /// <summary>Gallery group of chart kinds (3DColumn).</summary>
    public class ChartControlCommandGalleryItemGroup3DColumn : GalleryItemGroup
    {
    }
}
