namespace DevExpress.XtraLayout
{
    // Layout settings.
    public enum SizeConstraintsType { Default, SupportHorzAlignment, Custom }
    public enum LayoutMode { Regular, Flow, Table }
    public enum TextAlignModeItem { UseParentOptions, AutoSize, CustomSize }
}
