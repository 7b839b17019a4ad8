using System;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    // Number editor whose typed text may be a sum ("12*3+1"); the result becomes the value.
    public class CalcEdit : PopupBaseEdit
    {
        public CalcEdit() { base.EditValue = 0m; }
        protected override RepositoryItem CreateRepositoryItem() { return new RepositoryItemCalcEdit(); }
        public new RepositoryItemCalcEdit Properties { get { return (RepositoryItemCalcEdit)base.Properties; } }

        public decimal Value
        {
            get { return EditValue == null ? 0m : Convert.ToDecimal(EditValue); }
            set { EditValue = value; }
        }

        public override object EditValue
        {
            get { return base.EditValue; }
            set
            {
                if (value is string) value = Properties.ParseEditValue((string)value, base.EditValue);
                else if (value != null && value != DBNull.Value && !(value is decimal)) value = Convert.ToDecimal(value);
                base.EditValue = value;
            }
        }

        protected override void OnLeave(EventArgs e)
        {
            var text = TextBox.Text;
            if (!string.IsNullOrWhiteSpace(text) && System.Text.RegularExpressions.Regex.IsMatch(text, @"\d\s*[-+*/]\s*[\d(]"))
            {
                try { EditValue = Math.Round(Convert.ToDecimal(new System.Data.DataTable().Compute(text.Replace(',', '.'), null), System.Globalization.CultureInfo.InvariantCulture), Properties.Precision); }
                catch (Exception) { }
            }
            base.OnLeave(e);
        }
    }
}
