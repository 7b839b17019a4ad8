namespace DevExpress.XtraRichEdit
{
    public class FieldOptions
    {
        public bool UseCurrentCultureDateTimeFormat { get; set; }
    }
}
