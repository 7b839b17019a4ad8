namespace DevExpress.XtraRichEdit
{
    public class RichEditDocumentServerOptions
    {
        public RichEditMailMergeOptions MailMerge { get; } = new RichEditMailMergeOptions();
        public FieldOptions Fields { get; } = new FieldOptions();
        public DocumentSaveOptions DocumentSaveOptions { get; } = new DocumentSaveOptions();
        public RichEditExportOptions Export { get; } = new RichEditExportOptions();
        public RichEditBehaviorOptions Behavior { get; } = new RichEditBehaviorOptions();
    }
}
