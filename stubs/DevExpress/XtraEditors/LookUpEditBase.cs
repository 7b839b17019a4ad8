using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class LookUpEditBase : PopupBaseAutoSearchEdit
    {
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemLookUpEditBase(); }
        public new RepositoryItemLookUpEditBase Properties { get { return (RepositoryItemLookUpEditBase)base.Properties; } }
        public event System.EventHandler DataSourceChanged { add { Properties.DataSourceChanged += value; } remove { Properties.DataSourceChanged -= value; } }
        public event DevExpress.XtraEditors.Controls.ProcessNewValueEventHandler ProcessNewValue { add { Properties.ProcessNewValue += value; } remove { Properties.ProcessNewValue -= value; } }

        /// The DataSource row whose ValueMember is the current value.
        public object GetSelectedDataRow() { return Properties.GetRowByKeyValue(EditValue); }
        public object GetColumnValue(string fieldName) { return DataMember.GetValue(GetSelectedDataRow(), fieldName); }
        public object GetColumnValue(DevExpress.XtraEditors.Controls.LookUpColumnInfo column) { return GetColumnValue(column.FieldName); }
        public int ItemIndex
        {
            get { return Properties.GetDataSourceRowIndex(Properties.ValueMember, EditValue); }
            set { EditValue = Properties.GetDataSourceValue(Properties.ValueMember, value); }
        }
        protected override void UpdateDisplay()
        {
            if (Properties.TextEditStyle == DevExpress.XtraEditors.Controls.TextEditStyles.Standard && !TextBox.Focused) TextBox.ReadOnly = false;
            base.UpdateDisplay();
        }
    }
}
