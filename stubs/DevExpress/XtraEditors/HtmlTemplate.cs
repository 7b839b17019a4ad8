namespace DevExpress.XtraEditors
{
    public class HtmlTemplate
    {
        public string Template { get; set; }
        public string Styles { get; set; }
    }
}
