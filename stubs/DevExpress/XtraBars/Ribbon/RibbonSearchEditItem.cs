namespace DevExpress.XtraBars.Ribbon
{
    public class RibbonSearchEditItem : BarEditItem
    {
        public bool UseEditorPadding { get; set; } = true;
    }
}
