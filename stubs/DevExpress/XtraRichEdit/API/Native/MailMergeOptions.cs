namespace DevExpress.XtraRichEdit.API.Native
{
    // What one mail merge uses: the records of DataSource (DataMember) from FirstRecordIndex to LastRecordIndex.
    public class MailMergeOptions
    {
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public int FirstRecordIndex { get; set; }
        public int LastRecordIndex { get; set; } = -1;
        public MergeMode MergeMode { get; set; }
        public bool CopyTemplateStyles { get; set; }
        public bool HeaderFooterLinkToPrevious { get; set; }
    }
}
