namespace DevExpress.XtraReports.UserDesigner
{
    [System.Flags]
    public enum DesignDockPanelType { None = 0, FieldList = 1, PropertyGrid = 2, ReportExplorer = 4, ToolBox = 8, GroupAndSort = 16, ErrorList = 32, ReportGallery = 64, All = 127 }
}
