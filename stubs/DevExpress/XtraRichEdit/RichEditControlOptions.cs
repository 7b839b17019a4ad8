namespace DevExpress.XtraRichEdit
{
    public class RichEditControlOptions : RichEditDocumentServerOptions { }
}
