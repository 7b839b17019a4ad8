namespace DevExpress.XtraPrinting.Preview
{
    public class PrintPreviewBarItem : DevExpress.XtraBars.BarButtonItem
    {
        public object ContextSpecifier { get; set; }
    }
}
