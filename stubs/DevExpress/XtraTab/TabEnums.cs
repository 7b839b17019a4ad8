namespace DevExpress.XtraTab
{
    // Tab header settings.
    public enum TabHeaderLocation { Top, Bottom, Left, Right }
    public enum TabOrientation { Default, Horizontal, Vertical }
    public enum ClosePageButtonShowMode { Default, InActiveTabPageHeader, InAllTabPageHeaders, InActiveTabPageAndTabControlHeader, InAllTabPagesAndTabControlHeader, InTabControlHeader, InActiveTabPageHeaderAndOnMouseHover }
    public enum TabButtonShowMode { Default, Always, Never, WhenNeeded }
    public enum TabPageImagePosition { Near, Center, Far }
}
