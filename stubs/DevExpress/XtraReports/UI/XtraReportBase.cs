using System;
using System.Collections;
using System.Linq;

namespace DevExpress.XtraReports.UI
{
    // A report level: bands printed over the rows of DataSource (and DataMember).
    public class XtraReportBase : Band
    {
        public XtraReportBase() { Bands = new BandCollection(this); }
        public BandCollection Bands { get; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public object DataAdapter { get; set; }
        public string FilterString { get; set; }
        public ReportPrintOptions ReportPrintOptions { get; } = new ReportPrintOptions();

        // The row being printed while the document is created.
        internal object CurrentRow { get; set; }
        internal IList CurrentRows { get; set; }
        /// <summary>
        /// Found by IndexOf, so a row object listed twice gives its first position in this stub,
        /// while the real report tracks the position it prints.
        /// </summary>
        public int CurrentRowIndex => CurrentRows == null ? -1 : CurrentRows.IndexOf(CurrentRow);
        public int RowCount => CurrentRows?.Count ?? 0;
        public object GetCurrentRow() => CurrentRow;
        public object GetCurrentColumnValue(string columnName) => ReportRenderer.GetMember(CurrentRow, columnName);
        public T GetCurrentColumnValue<T>(string columnName) { var v = GetCurrentColumnValue(columnName); return v == null || v is DBNull ? default(T) : (T)v; }
        public object GetPreviousColumnValue(string columnName)
        {
            int i = CurrentRowIndex;
            return i > 0 ? ReportRenderer.GetMember(CurrentRows[i - 1], columnName) : null;
        }
        public object GetNextColumnValue(string columnName)
        {
            int i = CurrentRowIndex;
            return i >= 0 && i + 1 < CurrentRows.Count ? ReportRenderer.GetMember(CurrentRows[i + 1], columnName) : null;
        }
    }
}
