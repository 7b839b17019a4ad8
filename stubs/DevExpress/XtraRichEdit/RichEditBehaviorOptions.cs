namespace DevExpress.XtraRichEdit
{
    public class RichEditBehaviorOptions
    {
        public RichEditBaseValueSource FontSource { get; set; }
    }
}
