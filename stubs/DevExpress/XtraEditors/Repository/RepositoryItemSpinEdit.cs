using System;
using System.Globalization;
using DevExpress.Utils;

namespace DevExpress.XtraEditors.Repository
{
    // Number editor settings: bounds, step, whole or decimal numbers, a numeric mask. A bound of 0..0 means no bounds.
    public class RepositoryItemSpinEdit : RepositoryItemBaseSpinEdit
    {
        public RepositoryItemSpinEdit() { Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric; }
        public decimal MinValue { get; set; }
        public decimal MaxValue { get; set; }
        public decimal Increment { get; set; } = 1;
        public bool IsFloatValue { get; set; } = true;
        public string EditMask { get { return Mask.EditMask; } set { Mask.EditMask = value; } }
        public bool UseMaskAsDisplayFormat { get { return Mask.UseMaskAsDisplayFormat; } set { Mask.UseMaskAsDisplayFormat = value; } }
        public override BaseEdit CreateEditor() { return new SpinEdit(); }

        /// The value kept within bounds, whole unless IsFloatValue.
        public decimal CheckValue(decimal v)
        {
            if (!IsFloatValue) v = Math.Round(v);
            if (MinValue != 0 || MaxValue != 0) { if (v < MinValue) v = MinValue; if (v > MaxValue) v = MaxValue; }
            return v;
        }

        public override object ParseEditValue(string text, object oldValue)
        {
            if (string.IsNullOrWhiteSpace(text)) return AllowNullInput == DefaultBoolean.True ? null : (object)CheckValue(0m);
            decimal d;
            if (!decimal.TryParse(text.Replace(CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol, "").Replace("%", "").Trim(), NumberStyles.Any, CultureInfo.CurrentCulture, out d)) return oldValue;
            return CheckValue(d);
        }
    }
}
