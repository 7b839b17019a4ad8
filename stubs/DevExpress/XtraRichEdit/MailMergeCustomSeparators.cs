namespace DevExpress.XtraRichEdit
{
    // Separators for numbers in merged fields, whatever the culture.
    public class MailMergeCustomSeparators
    {
        public string MaskDecimalSeparator { get; set; }
        public string MaskGroupSeparator { get; set; }
        public string FieldResultDecimalSeparator { get; set; }
        public string FieldResultGroupSeparator { get; set; }
    }
}
