using System;
using System.Globalization;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Mask;

namespace DevExpress.XtraEditors.Repository
{
    // Text editor settings; a numeric or date mask makes the value a number or a date.
    public class RepositoryItemTextEdit : RepositoryItem
    {
        public RepositoryItemTextEdit() { Mask = new MaskProperties(); MaskSettings = new MaskSettings(Mask); }
        public MaskProperties Mask { get; private set; }
        public MaskSettings MaskSettings { get; private set; }
        public int MaxLength { get; set; }
        public CharacterCasing CharacterCasing { get { return characterCasing; } set { if (characterCasing == value) return; characterCasing = value; OnPropertiesChanged(); } }
        CharacterCasing characterCasing;
        public char PasswordChar { get; set; }
        public bool UseSystemPasswordChar { get; set; }
        public string NullValuePrompt { get; set; }
        public bool NullValuePromptShowForEmptyValue { get; set; }
        public bool ShowNullValuePromptWhenFocused { get; set; }
        public DefaultBoolean AllowNullInput { get; set; }
        public bool ValidateOnEnterKey { get; set; }
        public bool HideSelection { get; set; } = true;
        public ImageOptions ContextImageOptions { get; } = new ImageOptions();
        public HorzAlignment ContextImageAlignment { get; set; }
        public bool AutoSize { get; set; }

        public override BaseEdit CreateEditor() { return new TextEdit(); }

        public override void Assign(RepositoryItem item)
        {
            base.Assign(item);
            var t = item as RepositoryItemTextEdit;
            if (t == null) return;
            // Assign copies only the mask, MaxLength, CharacterCasing, PasswordChar,
            // AllowNullInput and NullValuePrompt in this stub, and the other settings stay as they
            // were; DevExpress's Assign copies all of an item's settings.
            Mask.EditMask = t.Mask.EditMask; Mask.MaskType = t.Mask.MaskType; Mask.UseMaskAsDisplayFormat = t.Mask.UseMaskAsDisplayFormat;
            MaxLength = t.MaxLength; CharacterCasing = t.CharacterCasing; PasswordChar = t.PasswordChar; AllowNullInput = t.AllowNullInput; NullValuePrompt = t.NullValuePrompt;
        }

        protected override string FormatValue(object editValue)
        {
            if (editValue == null || editValue == DBNull.Value) return NullText ?? "";
            var f = editValue as IFormattable;
            if (f != null && Mask.UseMaskAsDisplayFormat && !string.IsNullOrEmpty(Mask.EditMask)
                && (Mask.MaskType == MaskType.Numeric || Mask.MaskType == MaskType.DateTime || Mask.MaskType == MaskType.DateTimeAdvancingCaret || Mask.MaskType == MaskType.None))
            {
                // A numeric "P" mask shows the value as the percentage itself (10 as "10,00 %"); only "p" takes a fraction
                if (Mask.MaskType == MaskType.Numeric && Mask.EditMask.StartsWith("P") && (editValue is decimal || editValue is double || editValue is int)) f = Convert.ToDecimal(editValue) / 100m;
                try { return f.ToString(Mask.EditMask, CultureInfo.CurrentCulture); } catch (FormatException) { }
            }
            return base.FormatValue(editValue);
        }

        public override object ParseEditValue(string text, object oldValue)
        {
            if (CharacterCasing == CharacterCasing.Upper && text != null) text = text.ToUpper();
            if (CharacterCasing == CharacterCasing.Lower && text != null) text = text.ToLower();
            if (Mask.MaskType == MaskType.Numeric || oldValue is decimal || oldValue is double || oldValue is int)
            {
                if (string.IsNullOrWhiteSpace(text)) return AllowNullInput == DefaultBoolean.False ? (object)0m : null;
                decimal d;
                if (decimal.TryParse(StripSymbols(text), NumberStyles.Any, CultureInfo.CurrentCulture, out d))
                    return oldValue is double ? (object)(double)d : oldValue is int ? (object)(int)d : d;
                return oldValue;
            }
            if (Mask.MaskType == MaskType.DateTime || Mask.MaskType == MaskType.DateTimeAdvancingCaret || oldValue is DateTime)
            {
                if (string.IsNullOrWhiteSpace(text)) return null;
                DateTime dt;
                return DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, out dt) ? dt : oldValue;
            }
            return text;
        }

        static string StripSymbols(string text)
        {
            var nf = CultureInfo.CurrentCulture.NumberFormat;
            return text.Replace(nf.CurrencySymbol, "").Replace(nf.PercentSymbol, "").Trim();
        }
    }
}
