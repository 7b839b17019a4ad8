namespace DevExpress.XtraReports.UI
{
    public enum SummaryFunc { Sum, Avg, Count, Max, Min, Median, RunningSum, Percentage, DCount, DAvg, DSum, RecordNumber }
}
