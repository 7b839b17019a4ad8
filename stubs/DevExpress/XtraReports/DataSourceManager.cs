using DevExpress.XtraReports.UI;

namespace DevExpress.XtraReports
{
    public static class DataSourceManager
    {
        // Points every report level and control of the report that used oldSource at newSource.
        public static void ReplaceDataSource(XtraReport report, object oldSource, object newSource, bool includeSubreports)
        {
            Replace(report, oldSource, newSource, includeSubreports);
            foreach (var f in report.CalculatedFields) if (f.DataSource == oldSource) f.DataSource = newSource;
        }

        static void Replace(XRControl control, object oldSource, object newSource, bool includeSubreports)
        {
            if (control is XtraReportBase level && level.DataSource == oldSource) level.DataSource = newSource;
            var prop = control.GetType().GetProperty("DataSource");
            if (!(control is XtraReportBase) && prop != null && prop.CanWrite && prop.GetValue(control) == oldSource) prop.SetValue(control, newSource);
            if (includeSubreports && control is XRSubreport sub && sub.ReportSource != null) ReplaceDataSource(sub.ReportSource, oldSource, newSource, true);
            foreach (XRControl child in control.Controls) Replace(child, oldSource, newSource, includeSubreports);
        }
    }
}
