namespace DevExpress.XtraPrinting
{
    public class ExportOptions
    {
        public HtmlExportOptions Html { get; } = new HtmlExportOptions();
        public XlsxExportOptions Xlsx { get; } = new XlsxExportOptions();
        public XlsExportOptions Xls { get; } = new XlsExportOptions();
    }
}
