using System;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    // Check box settings: which values mean checked, unchecked and grayed.
    public class RepositoryItemCheckEdit : RepositoryItem
    {
        string caption = "";
        public string Caption { get { return caption; } set { if (caption == (value ?? "")) return; caption = value ?? ""; OnPropertiesChanged(); } }
        public CheckStyles CheckStyle { get; set; }
        public CheckBoxOptions CheckBoxOptions { get; } = new CheckBoxOptions();
        public object ValueChecked { get; set; } = true;
        public object ValueUnchecked { get; set; } = false;
        public object ValueGrayed { get; set; }
        public bool AllowGrayed { get; set; }
        public StyleIndeterminate NullStyle { get; set; } = StyleIndeterminate.Grayed;
        public HorzAlignment GlyphAlignment { get; set; }
        public HorzAlignment GlyphVAlignment { get; set; }
        public int RadioGroupIndex { get; set; } = -1;
        public string DisplayValueChecked { get; set; }
        public string DisplayValueUnchecked { get; set; }
        public string DisplayValueGrayed { get; set; }
        public event EventHandler CheckedChanged;
        public event EventHandler CheckStateChanged;
        public override BaseEdit CreateEditor() { return new CheckEdit(); }

        public CheckState GetStateByValue(object value)
        {
            if (DataMember.KeyEquals(value, ValueChecked) || (value is bool && (bool)value && ValueChecked is bool)) return CheckState.Checked;
            if (DataMember.KeyEquals(value, ValueUnchecked) || (value is bool && !(bool)value && ValueUnchecked is bool)) return CheckState.Unchecked;
            if (value == null || value == DBNull.Value) return NullStyle == StyleIndeterminate.Unchecked ? CheckState.Unchecked : CheckState.Indeterminate;
            return CheckState.Indeterminate;
        }

        public object GetValueByState(CheckState state)
        {
            return state == CheckState.Checked ? ValueChecked : state == CheckState.Unchecked ? ValueUnchecked : ValueGrayed;
        }

        protected override string FormatValue(object editValue)
        {
            var s = GetStateByValue(editValue);
            return s == CheckState.Checked ? DisplayValueChecked ?? "Checked" : s == CheckState.Unchecked ? DisplayValueUnchecked ?? "Unchecked" : DisplayValueGrayed ?? "";
        }

        public override object ParseEditValue(string text, object oldValue)
        {
            bool b;
            return bool.TryParse(text, out b) ? GetValueByState(b ? CheckState.Checked : CheckState.Unchecked) : oldValue;
        }

        protected internal void RaiseCheckedChanged(object sender) { CheckedChanged?.Invoke(sender, EventArgs.Empty); CheckStateChanged?.Invoke(sender, EventArgs.Empty); }
    }
}
