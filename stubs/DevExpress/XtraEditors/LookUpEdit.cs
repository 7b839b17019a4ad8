/*
 * The drop-down here is a WinForms ListView with one text column per field, not the DevExpress
 * popup grid.
 */
using System;
using System.Collections;
using System.Windows.Forms;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Lookup: the drop-down lists the DataSource rows in Properties.Columns (or by DisplayMember);
    // choosing a row makes its ValueMember the value and shows its DisplayMember.
    public class LookUpEdit : LookUpEditBase
    {
        ListView view;
        IList rows;
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemLookUpEdit(); }
        public new RepositoryItemLookUpEdit Properties { get { return (RepositoryItemLookUpEdit)base.Properties; } }

        protected override Control CreatePopupControl()
        {
            rows = Properties.GetRows();
            view = new ListView { View = View.Details, FullRowSelect = true, MultiSelect = false, HideSelection = false, HeaderStyle = Properties.ShowHeader ? ColumnHeaderStyle.Nonclickable : ColumnHeaderStyle.None };
            var cols = new ArrayList();
            foreach (var c in Properties.Columns) if (c.Visible) cols.Add(c);
            // With no visible column, only DisplayMember is listed, whereas DevExpress builds a
            // column for every data source field when Columns is empty.
            if (cols.Count == 0) cols.Add(new DevExpress.XtraEditors.Controls.LookUpColumnInfo(Properties.DisplayMember));
            int width = 0;
            foreach (DevExpress.XtraEditors.Controls.LookUpColumnInfo c in cols)
            {
                var w = Math.Max(60, c.Width * 3);
                view.Columns.Add(c.Caption ?? c.FieldName, w);
                width += w;
            }
            int selected = -1;
            for (int i = 0; i < rows.Count; i++)
            {
                var texts = new string[cols.Count];
                for (int j = 0; j < cols.Count; j++)
                {
                    var c = (DevExpress.XtraEditors.Controls.LookUpColumnInfo)cols[j];
                    var v = DataMember.GetValue(rows[i], c.FieldName);
                    texts[j] = v == null ? "" : new DevExpress.Utils.FormatInfo { FormatType = c.FormatType, FormatString = c.FormatString ?? "" }.GetDisplayText(v);
                }
                view.Items.Add(new ListViewItem(texts));
                if (DataMember.KeyEquals(DataMember.GetValue(rows[i], Properties.ValueMember), EditValue)) selected = i;
            }
            if (selected >= 0) { view.Items[selected].Selected = true; view.EnsureVisible(selected); }
            view.Width = Math.Max(Properties.PopupWidth, Math.Min(width + 24, 600));
            view.Height = Math.Min(Math.Max(rows.Count, 1), Properties.DropDownRows) * 18 + (Properties.ShowHeader ? 26 : 6);
            view.MouseClick += (s, e) => ClosePopup();
            view.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) ClosePopup(); else if (e.KeyCode == Keys.Escape) CancelPopup(); };
            return view;
        }

        protected override object GetPopupValue()
        {
            if (view == null || view.SelectedIndices.Count == 0) return EditValue;
            return DataMember.GetValue(rows[view.SelectedIndices[0]], Properties.ValueMember);
        }
    }
}
