namespace DevExpress.XtraRichEdit
{
    public enum RichEditBaseValueSource { Auto, Document, Control }
}
