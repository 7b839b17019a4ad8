using System;
using System.Collections.Generic;
using System.Linq;

namespace DevExpress.XtraEditors.Repository
{
    // Token editor settings: known tokens, separators, and whether typed tokens are allowed.
    public class RepositoryItemTokenEdit : RepositoryItemPopupBase
    {
        public RepositoryItemTokenEdit() { ShowDropDown = false; }
        public List<TokenEditToken> Tokens { get; } = new List<TokenEditToken>();
        public List<string> Separators { get; } = new List<string>();
        public TokenEditMode EditMode { get; set; }
        public TokenEditDropDownShowMode DropDownShowMode { get; set; }
        public TokenEditAutoHeightMode AutoHeightMode { get; set; }
        public bool ShowRemoveTokenButtons { get; set; }
        public int MaxExpandLines { get; set; }
        public int MaxTokenCount { get; set; }
        public int MinRowCount { get; set; }
        public int DropDownRowCount { get; set; }
        public PopupFilterMode PopupFilterMode { get; set; }
        public object DataSource { get; set; }
        public string ValueMember { get; set; }
        public string DisplayMember { get; set; }
        public event TokenEditValidateTokenEventHandler ValidateToken;
        public override BaseEdit CreateEditor() { return new TokenEdit(); }

        /// The separators, with a comma when none are set.
        public string[] GetSeparators() { return Separators.Count == 0 ? new[] { "," } : Separators.ToArray(); }

        /// Splits typed text into token values: known tokens by description, others when valid.
        public List<object> ParseTokens(object sender, string text)
        {
            var values = new List<object>();
            foreach (var part in (text ?? "").Split(GetSeparators(), StringSplitOptions.RemoveEmptyEntries).Select(p => p.Trim()).Where(p => p.Length > 0))
            {
                var known = Tokens.FirstOrDefault(t => string.Equals(t.Description, part, StringComparison.CurrentCultureIgnoreCase) || string.Equals(Convert.ToString(t.Value), part, StringComparison.CurrentCultureIgnoreCase));
                if (known != null) { values.Add(known.Value); continue; }
                if (EditMode == TokenEditMode.TokenList) continue;
                var e = new TokenEditValidateTokenEventArgs(part, part);
                ValidateToken?.Invoke(sender, e);
                if (e.IsValid) values.Add(e.Value);
            }
            if (MaxTokenCount > 0 && values.Count > MaxTokenCount) values = values.Take(MaxTokenCount).ToList();
            return values;
        }

        protected override string FormatValue(object editValue)
        {
            var parts = (Convert.ToString(editValue) ?? "").Split(GetSeparators(), StringSplitOptions.RemoveEmptyEntries).Select(p => p.Trim());
            return string.Join(GetSeparators()[0] + " ", parts.Select(p => Tokens.FirstOrDefault(t => Convert.ToString(t.Value) == p)?.Description ?? p));
        }

        public override object ParseEditValue(string text, object oldValue)
        {
            return string.Join(GetSeparators()[0] + " ", ParseTokens(OwnerEdit ?? (object)this, text).Select(v => Convert.ToString(v)));
        }
    }
}
