using System.Drawing;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Text editor whose value is a link; clicking it (or Ctrl+Enter) raises OpenLink and opens it.
    public class HyperLinkEdit : ButtonEdit
    {
        public HyperLinkEdit()
        {
            // The link colour is fixed to blue here, whereas the DevExpress editor takes it from
            // Properties.LinkColor.
            TextBox.ForeColor = Color.Blue;
            TextBox.Font = new Font(TextBox.Font, FontStyle.Underline);
            TextBox.Click += (s, e) => { if (Properties.SingleClick || Properties.ReadOnly) ShowBrowser(); };
            TextBox.DoubleClick += (s, e) => ShowBrowser();
        }
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemHyperLinkEdit(); }
        public new RepositoryItemHyperLinkEdit Properties { get { return (RepositoryItemHyperLinkEdit)base.Properties; } }
        public event DevExpress.XtraEditors.Controls.OpenLinkEventHandler OpenLink { add { Properties.OpenLink += value; } remove { Properties.OpenLink -= value; } }
        public void ShowBrowser() { Properties.RaiseOpenLink(this, EditValue); }
    }
}
