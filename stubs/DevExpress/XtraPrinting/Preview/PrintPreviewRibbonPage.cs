namespace DevExpress.XtraPrinting.Preview
{
    public class PrintPreviewRibbonPage : DevExpress.XtraBars.Ribbon.RibbonPage { }
}
