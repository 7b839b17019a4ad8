namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemPopupBaseAutoSearchEdit : RepositoryItemPopupBase
    {
        public DevExpress.XtraEditors.Controls.SearchMode SearchMode { get; set; }
        public bool CaseSensitiveSearch { get; set; }
    }
}
