using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Editor shown through an HTML template; here a text editor that keeps the template.
    public class HtmlContentControl : ButtonEdit
    {
        public DevExpress.Utils.Html.HtmlTemplate HtmlTemplate { get; } = new DevExpress.Utils.Html.HtmlTemplate();
    }
}
