namespace DevExpress.XtraReports.UI
{
    public enum GroupUnion { None, WholePage, WithFirstDetail }
}
