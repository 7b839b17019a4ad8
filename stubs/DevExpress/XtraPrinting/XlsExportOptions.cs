namespace DevExpress.XtraPrinting
{
    public class XlsExportOptions
    {
        public XlsExportOptions() { }
        public XlsExportOptions(TextExportMode textExportMode, bool showGridLines, bool exportHyperlinks)
        { TextExportMode = textExportMode; ShowGridLines = showGridLines; ExportHyperlinks = exportHyperlinks; }
        public TextExportMode TextExportMode { get; set; }
        public bool ShowGridLines { get; set; }
        public bool ExportHyperlinks { get; set; }
        public string SheetName { get; set; }
    }
}
