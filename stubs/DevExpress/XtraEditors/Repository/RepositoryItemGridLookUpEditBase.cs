using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraEditors.Repository
{
    // Lookup whose drop-down is a grid view over DataSource.
    public class RepositoryItemGridLookUpEditBase : RepositoryItemLookUpEditBase
    {
        GridView view;
        public GridView View { get { return view ?? (view = new GridView()); } set { view = value; } }
        public DevExpress.XtraGrid.Views.Base.BaseView PopupView { get { return View; } set { view = value as GridView ?? view; } }
        public bool AutoComplete { get; set; }
        public bool ImmediatePopup { get; set; }
        public bool ShowAddNewButton { get; set; }
        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            var g = item as RepositoryItemGridLookUpEditBase;
            if (g != null) view = g.view;
        }
    }
}
