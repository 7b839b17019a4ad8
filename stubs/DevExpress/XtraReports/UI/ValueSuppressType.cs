namespace DevExpress.XtraReports.UI
{
    public enum ValueSuppressType { Leave, Suppress, SuppressAndShrink, MergeByValue, MergeByTag }
}
