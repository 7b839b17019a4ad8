namespace DevExpress.XtraNavBar
{
    // Navigation bar settings.
    public enum NavBarGroupStyle { Default, LargeIconsText, SmallIconsText, LargeIconsList, SmallIconsList, ControlContainer }
    public enum LinkSelectionModeType { None, OneInGroup, OneInGroupAndAllowAutoSelect, OneInControl }
    public enum NavBarHitTest { None, Link, LinkCaption, LinkImage, GroupCaption, GroupClient }
}
