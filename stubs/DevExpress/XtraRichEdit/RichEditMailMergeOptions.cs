namespace DevExpress.XtraRichEdit
{
    public class RichEditMailMergeOptions
    {
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public bool ViewMergedData { get; set; }
        public int ActiveRecord { get; set; }
        public MailMergeCustomSeparators CustomSeparators { get; } = new MailMergeCustomSeparators();
    }
}
