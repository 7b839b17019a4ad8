namespace DevExpress.XtraRichEdit
{
    public class RichEditExportOptions
    {
        public HtmlDocumentExporterOptions Html { get; } = new HtmlDocumentExporterOptions();
    }
}
