using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraEditors.Repository
{
    // Lookup whose drop-down is a grid view over DataSource.
    public class RepositoryItemGridLookUpEditBase : RepositoryItemLookUpEditBase
    {
        GridView view;
        public GridView View { get { return view ?? (view = new GridView()); } set { view = value; } }
        public GridView PopupView { get { return View; } set { view = value; } }
        public bool AutoComplete { get; set; }

        /// Adds a view column for each property of the first DataSource row.
        public void PopulateViewColumns()
        {
            var rows = GetRows();
            if (rows.Count == 0) return;
            // Columns are taken from the first row's properties, so a DataSource with no rows adds
            // no columns. DevExpress reads the fields from the data source's schema, so an empty
            // DataTable still gets its columns.
            foreach (System.ComponentModel.PropertyDescriptor p in System.ComponentModel.TypeDescriptor.GetProperties(rows[0]))
                if (View.Columns[p.Name] == null) View.Columns.AddVisible(p.Name);
        }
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
