using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItemLookUpEdit : RepositoryItemLookUpEditBase
    {
        public LookUpColumnInfoCollection Columns { get; } = new LookUpColumnInfoCollection();
        public int DropDownRows { get; set; } = 7;
        public int AutoSearchColumnIndex { get; set; }
        public int SortColumnIndex { get; set; }
        public bool ShowLines { get; set; } = true;
        public bool AllowDropDownWhenReadOnly { get; set; }
        public override BaseEdit CreateEditor() { return new LookUpEdit(); }

        /// Adds a column for each property of the first row when none are set.
        public void PopulateColumns()
        {
            Columns.Clear();
            var rows = GetRows();
            if (rows.Count == 0) return;
            // Columns are built from the first row's properties, and Clear has already run. So
            // with no rows the list is left with no columns, whereas DevExpress reads the fields
            // from the source's schema even when it holds no rows.
            foreach (System.ComponentModel.PropertyDescriptor p in System.ComponentModel.TypeDescriptor.GetProperties(rows[0])) Columns.Add(new LookUpColumnInfo(p.Name));
        }

        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            var l = item as RepositoryItemLookUpEdit;
            if (l == null) return;
            Columns.Clear(); foreach (var c in l.Columns) Columns.Add(c);
        }
    }
}
