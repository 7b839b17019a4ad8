using System;
using System.Collections;
using System.Linq;

namespace DevExpress.XtraEditors.Repository
{
    // Lookup settings: values are the ValueMember of DataSource rows, shown by their DisplayMember.
    public class RepositoryItemLookUpEditBase : RepositoryItemPopupBaseAutoSearchEdit
    {
        object dataSource;
        public event EventHandler DataSourceChanged;
        public event DevExpress.XtraEditors.Controls.ProcessNewValueEventHandler ProcessNewValue;
        public object DataSource { get { return dataSource; } set { dataSource = value; DataSourceChanged?.Invoke(this, EventArgs.Empty); OnPropertiesChanged(); } }
        public string ValueMember { get; set; } = "";
        public string DisplayMember { get; set; } = "";
        public string KeyMember { get; set; } = "";
        public int PopupWidth { get; set; }
        public bool ShowFooter { get; set; } = true;
        public bool ShowHeader { get; set; } = true;
        public DevExpress.XtraEditors.Controls.BestFitMode BestFitMode { get; set; }
        public PopupFilterMode PopupFilterMode { get; set; }

        public IList GetRows() { return DataMember.GetRows(dataSource); }
        public int ItemCount { get { return GetRows().Count; } }

        public object GetRowByKeyValue(object keyValue)
        {
            if (keyValue == null || keyValue == DBNull.Value) return null;
            foreach (var r in GetRows()) if (DataMember.KeyEquals(DataMember.GetValue(r, ValueMember), keyValue)) return r;
            return null;
        }
        public object GetDataSourceRowByKeyValue(object keyValue) { return GetRowByKeyValue(keyValue); }
        public object GetDisplayValueByKeyValue(object keyValue) { return DataMember.GetValue(GetRowByKeyValue(keyValue), DisplayMember); }
        public object GetKeyValueByDisplayValue(object displayValue)
        {
            foreach (var r in GetRows()) if (Equals(Convert.ToString(DataMember.GetValue(r, DisplayMember)), Convert.ToString(displayValue))) return DataMember.GetValue(r, ValueMember);
            return null;
        }
        public object GetKeyValueByDisplayText(string text) { return GetKeyValueByDisplayValue(text); }
        public object GetDataSourceValue(string fieldName, int rowIndex)
        {
            var rows = GetRows();
            return rowIndex >= 0 && rowIndex < rows.Count ? DataMember.GetValue(rows[rowIndex], fieldName) : null;
        }
        public object GetDataSourceValue(string fieldName, object row) { return DataMember.GetValue(row, fieldName); }
        public int GetDataSourceRowIndex(string fieldName, object value)
        {
            var rows = GetRows();
            for (int i = 0; i < rows.Count; i++) if (DataMember.KeyEquals(DataMember.GetValue(rows[i], fieldName), value)) return i;
            return -1;
        }
        public object GetListSourceRowByIndex(int index) { var rows = GetRows(); return index >= 0 && index < rows.Count ? rows[index] : null; }

        protected override string FormatValue(object editValue)
        {
            if (editValue == null || editValue == DBNull.Value) return NullText ?? "";
            var row = GetRowByKeyValue(editValue);
            if (row == null) return "";
            var display = DataMember.GetValue(row, DisplayMember);
            return display == null ? "" : DisplayFormat.GetDisplayText(display);
        }

        public override object ParseEditValue(string text, object oldValue)
        {
            if (string.IsNullOrEmpty(text)) return null;
            // Typed text must equal the DisplayMember text exactly, letter case included, and
            // CaseSensitiveSearch is never read. In DevExpress, lookup text matching ignores case
            // unless CaseSensitiveSearch is true.
            foreach (var r in GetRows()) if (Convert.ToString(DataMember.GetValue(r, DisplayMember)) == text) return DataMember.GetValue(r, ValueMember);
            var e = new DevExpress.XtraEditors.Controls.ProcessNewValueEventArgs(text);
            ProcessNewValue?.Invoke(OwnerEdit ?? (object)this, e);
            return e.Handled ? e.DisplayValue : oldValue;
        }

        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            var l = item as RepositoryItemLookUpEditBase;
            if (l == null) return;
            dataSource = l.dataSource; ValueMember = l.ValueMember; DisplayMember = l.DisplayMember; KeyMember = l.KeyMember;
        }

        /// Rows whose display text contains (or starts with) the typed text.
        public IList FilterRows(string text)
        {
            var rows = GetRows().Cast<object>();
            if (string.IsNullOrEmpty(text)) return rows.ToList();
            return rows.Where(r =>
            {
                var s = Convert.ToString(DataMember.GetValue(r, DisplayMember)) ?? "";
                // Case is always ignored here, whatever CaseSensitiveSearch says. In DevExpress,
                // that property decides whether case counts.
                return PopupFilterMode == PopupFilterMode.StartsWith ? s.StartsWith(text, StringComparison.CurrentCultureIgnoreCase) : s.IndexOf(text, StringComparison.CurrentCultureIgnoreCase) >= 0;
            }).ToList();
        }
    }
}
