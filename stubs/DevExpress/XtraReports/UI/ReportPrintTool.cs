using System;
using System.Windows.Forms;
using DevExpress.XtraPrinting;
using DevExpress.XtraPrinting.Preview;

namespace DevExpress.XtraReports.UI
{
    // Previews or prints a report's plain document.
    public class ReportPrintTool : IDisposable
    {
        readonly XtraReport report;
        PrintPreviewRibbonFormEx previewForm;
        public ReportPrintTool(XtraReport report) : this(report, true) { }
        public ReportPrintTool(XtraReport report, bool createDocument) { this.report = report; if (createDocument) report.CreateDocument(); }
        public PrintingSystem PrintingSystem => report.PrintingSystem;
        public XtraReport Report => report;

        public void Print() { report.Print(); }
        public void Print(string printerName) { report.Print(printerName); }
        public void ShowPreview() => report.ShowPreview();
        public DialogResult ShowPreviewDialog() => report.ShowPreviewDialog();
        /// <summary>
        /// This opens the same preview as ShowPreview, unlike DevExpress, where ShowRibbonPreview
        /// opens the ribbon preview form.
        /// </summary>
        public void ShowRibbonPreview() => report.ShowPreview();
        public DialogResult ShowRibbonPreviewDialog() => report.ShowPreviewDialog(PreviewRibbonForm);
        public PrintPreviewRibbonFormEx PreviewRibbonForm => previewForm ?? (previewForm = new PrintPreviewRibbonFormEx());
        public void Dispose() { previewForm?.Dispose(); }
    }
}
