namespace DevExpress.XtraPrinting
{
    public enum TextExportMode { Value, Text }
}
