namespace DevExpress.XtraPrinting
{
    public class HtmlExportOptions
    {
        public bool EmbedImagesInHTML { get; set; }
        public HtmlExportMode ExportMode { get; set; }
        public bool InlineCss { get; set; }
        public bool TableLayout { get; set; }
        public bool UseHRefHyperlinks { get; set; }
    }
}
