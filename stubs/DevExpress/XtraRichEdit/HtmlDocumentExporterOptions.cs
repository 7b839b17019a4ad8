using DevExpress.XtraRichEdit.Export.Html;

namespace DevExpress.XtraRichEdit
{
    public class HtmlDocumentExporterOptions
    {
        public HtmlFontUnit FontUnit { get; set; }
        public bool EmbedImages { get; set; }
    }
}
