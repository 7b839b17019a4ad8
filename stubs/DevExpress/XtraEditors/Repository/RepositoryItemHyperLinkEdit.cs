using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemHyperLinkEdit : RepositoryItemButtonEdit
    {
        public string Caption { get; set; }
        public System.Drawing.Image Image { get; set; }
        public bool SingleClick { get; set; }
        public System.Drawing.Color LinkColor { get; set; }
        public event OpenLinkEventHandler OpenLink;
        public override BaseEdit CreateEditor() { return new HyperLinkEdit(); }

        /// Raises OpenLink; when no handler marks it handled, opens the link with the shell.
        protected internal void RaiseOpenLink(object sender, object link)
        {
            var e = new OpenLinkEventArgs(link);
            OpenLink?.Invoke(sender, e);
            var s = System.Convert.ToString(e.EditValue);
            if (!e.Handled && !string.IsNullOrEmpty(s))
            {
                try { System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo(s) { UseShellExecute = true }); }
                catch (System.Exception) { }
            }
        }
    }
}
