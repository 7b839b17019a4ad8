namespace DevExpress.XtraBars
{
    /// <summary>
    /// Empty here, whereas DevExpress lists the skin's palettes.
    /// </summary>
    public class SkinPaletteRibbonGalleryBarItem : BarSubItem { }
}
