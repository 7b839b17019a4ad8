namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemSearchLookUpEdit : RepositoryItemGridLookUpEditBase
    {
        public bool ShowClearButton { get; set; } = true;
        public bool UseCtrlScroll { get; set; }
        public override BaseEdit CreateEditor() { return new SearchLookUpEdit(); }
    }
}
