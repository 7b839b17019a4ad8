namespace DevExpress.XtraPrinting.Preview
{
    public class PrintPreviewRibbonFormEx : PrintPreviewRibbonFormExBase { }
}
