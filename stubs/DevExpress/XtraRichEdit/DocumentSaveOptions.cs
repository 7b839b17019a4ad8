namespace DevExpress.XtraRichEdit
{
    public class DocumentSaveOptions
    {
        public DocumentFormat DefaultFormat { get; set; } = DocumentFormat.Rtf;
        public DocumentFormat CurrentFormat { get; set; }
        public string CurrentFileName { get; set; }
        public string DefaultFileName { get; set; }
    }
}
