namespace DevExpress.XtraEditors
{
    // Token editor settings.
    public enum TokenEditMode { Default, Manual, TokenList }
    public enum TokenEditDropDownShowMode { Default, Regular, Outlook }
    public enum TokenEditAutoHeightMode { Default, Fixed, RestrictedExpand, Expand }
}
