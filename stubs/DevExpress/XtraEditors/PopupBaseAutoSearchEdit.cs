using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class PopupBaseAutoSearchEdit : PopupBaseEdit
    {
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemPopupBaseAutoSearchEdit(); }
        public new RepositoryItemPopupBaseAutoSearchEdit Properties { get { return (RepositoryItemPopupBaseAutoSearchEdit)base.Properties; } }
    }
}
