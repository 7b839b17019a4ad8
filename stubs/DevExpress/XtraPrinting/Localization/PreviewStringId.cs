namespace DevExpress.XtraPrinting.Localization
{
    // Identifies a text of the print preview; the stand-in has no named entries of its own.
    public enum PreviewStringId { None }
}
