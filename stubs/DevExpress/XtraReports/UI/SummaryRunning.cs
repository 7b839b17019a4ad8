namespace DevExpress.XtraReports.UI
{
    public enum SummaryRunning { None, Group, Page, Report }
}
