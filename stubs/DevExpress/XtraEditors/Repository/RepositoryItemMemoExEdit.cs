namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemMemoExEdit : RepositoryItemPopupBase
    {
        public bool ShowIcon { get; set; }
        public System.Windows.Forms.ScrollBars ScrollBars { get; set; }
        public override BaseEdit CreateEditor() { return new MemoExEdit(); }
    }
}
