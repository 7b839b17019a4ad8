using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraEditors
{
    // Label whose <href=...>text</href> parts are links; clicking one raises HyperlinkClick.
    public class HyperlinkLabelControl : LabelControl
    {
        static readonly Regex Href = new Regex("<href=([^>]*)>(.*?)</href>", RegexOptions.IgnoreCase);
        public event HyperlinkClickEventHandler HyperlinkClick;
        public HyperlinkLabelControl() { AllowHtmlString = true; Cursor = Cursors.Hand; ForeColor = System.Drawing.Color.Blue; }
        protected override void OnClick(System.EventArgs e)
        {
            base.OnClick(e);
            // Gives the first link in Text wherever the label is clicked, whereas DevExpress gives
            // the link that was clicked.
            var m = Href.Match(Text ?? "");
            if (m.Success) HyperlinkClick?.Invoke(this, new HyperlinkClickEventArgs { Link = m.Groups[1].Value.Trim('"', '\''), Text = m.Groups[2].Value });
        }
    }
}
