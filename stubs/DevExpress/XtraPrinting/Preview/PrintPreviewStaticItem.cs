namespace DevExpress.XtraPrinting.Preview
{
    public class PrintPreviewStaticItem : DevExpress.XtraBars.BarStaticItem
    {
        public string Type { get; set; }
    }
}
