namespace DevExpress.XtraBars
{
    /// <summary>
    /// A drop-down list here, whereas DevExpress shows a skin gallery.
    /// </summary>
    public class SkinRibbonGalleryBarItem : SkinDropDownButtonItem { }
}
