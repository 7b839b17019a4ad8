using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;

namespace DevExpress.XtraEditors
{
    // Lookup whose drop-down shows Properties.View over the DataSource; the focused row's
    // ValueMember becomes the value when a row is clicked or Enter pressed.
    public class GridLookUpEditBase : LookUpEditBase
    {
        GridControl grid;
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemGridLookUpEditBase(); }
        public new RepositoryItemGridLookUpEditBase Properties { get { return (RepositoryItemGridLookUpEditBase)base.Properties; } }

        protected override Control CreatePopupControl()
        {
            var view = Properties.View;
            grid = new GridControl { Size = new System.Drawing.Size(System.Math.Max(Width, Properties.PopupFormSize.Width > 0 ? Properties.PopupFormSize.Width : 400), Properties.PopupFormSize.Height > 0 ? Properties.PopupFormSize.Height : 250) };
            grid.MainView = view;
            grid.DataSource = Properties.DataSource;
            var index = Properties.GetDataSourceRowIndex(Properties.ValueMember, EditValue);
            if (index >= 0) view.FocusedRowHandle = view.GetRowHandle(index);
            view.RowClick += OnRowClick;
            grid.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) ClosePopup(); else if (e.KeyCode == Keys.Escape) CancelPopup(); };
            return grid;
        }

        void OnRowClick(object sender, System.EventArgs e) { ClosePopup(); }

        protected override object GetPopupValue()
        {
            var view = Properties.View;
            view.RowClick -= OnRowClick;
            var row = view.GetFocusedRow();
            return row == null ? EditValue : DataMember.GetValue(row, Properties.ValueMember);
        }
    }
}
