using System;
using System.Globalization;

namespace DevExpress.XtraEditors.Repository
{
    // Calculator editor settings; the value is a decimal, the mask numeric.
    public class RepositoryItemCalcEdit : RepositoryItemPopupBase
    {
        public RepositoryItemCalcEdit() { Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric; }
        public int Precision { get; set; } = 6;
        public bool ShowCloseButton { get; set; }
        public override BaseEdit CreateEditor() { return new CalcEdit(); }

        public override object ParseEditValue(string text, object oldValue)
        {
            if (string.IsNullOrWhiteSpace(text)) return AllowNullInput == DevExpress.Utils.DefaultBoolean.True ? null : (object)0m;
            decimal d;
            var nf = CultureInfo.CurrentCulture.NumberFormat;
            if (!decimal.TryParse(text.Replace(nf.CurrencySymbol, "").Replace(nf.PercentSymbol, "").Trim(), NumberStyles.Any, CultureInfo.CurrentCulture, out d)) return oldValue;
            return Math.Round(d, Precision);
        }
    }
}
