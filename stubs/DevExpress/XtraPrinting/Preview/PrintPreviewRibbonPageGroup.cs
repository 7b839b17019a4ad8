namespace DevExpress.XtraPrinting.Preview
{
    public class PrintPreviewRibbonPageGroup : DevExpress.XtraBars.Ribbon.RibbonPageGroup { }
}
