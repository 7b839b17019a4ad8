using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Drawing;
using DevExpress.XtraPrinting;
using DevExpress.XtraPrinting.Preview;
using DevExpress.XtraReports.Parameters;

namespace DevExpress.XtraReports.UI
{
    // A report: bands and controls bound to DataSource/DataMember and Parameters. CreateDocument evaluates
    // every control per row (ReportRenderer) into a plain document that the exports and the preview show.
    public class XtraReport : XtraReportBase
    {
        public XtraReport() { Margins = new DXMargins(100, 100, 100, 100); }
        public ParameterCollection Parameters { get; } = new ParameterCollection();
        public CalculatedFieldCollection CalculatedFields { get; } = new CalculatedFieldCollection();
        public XRControlStyleSheet StyleSheet { get; } = new XRControlStyleSheet();
        public ComponentCollectionList ComponentStorage { get; } = new ComponentCollectionList();
        public XRWatermark Watermark { get; } = new XRWatermark();
        public ExportOptions ExportOptions => PrintingSystem.ExportOptions;
        public PrintingSystem PrintingSystem { get; private set; } = new PrintingSystem();
        public string Version { get; set; }
        public PaperKind PaperKind { get; set; } = PaperKind.A4;
        /// <summary>
        /// Fixed A4 sizes that don't follow PaperKind or Landscape in this stub, unlike DevExpress,
        /// which derives the page size from them.
        /// </summary>
        public int PageWidth { get; set; } = 827;
        public int PageHeight { get; set; } = 1169;
        public DXMargins Margins { get; set; }
        public bool Landscape { get; set; }
        public ScriptLanguage ScriptLanguage { get; set; }
        public string ScriptReferencesString { get; set; }
        public string[] ScriptReferences { get; set; }
        public string ScriptsSource { get; set; }
        public string DisplayName { get; set; }
        public bool RequestParameters { get; set; } = true;
        public bool ShowPrintMarginsWarning { get; set; }
        public bool ShowPrintStatusDialog { get; set; }
        public ReportUnit ReportUnit { get; set; }
        public float Dpi { get; set; } = 100;
        public List<LocalizationItem> LocalizationItems { get; } = new List<LocalizationItem>();
        // The culture the document is formatted in (set by ApplyLocalization); the thread's culture when Nothing.
        public System.Globalization.CultureInfo ReportCulture { get; set; }

        // Sets the localized property values stored for the culture (or its parent language) and formats in it.
        public void ApplyLocalization(System.Globalization.CultureInfo culture)
        {
            ReportCulture = culture;
            foreach (var name in new[] { culture.Parent.Name, culture.Name }.Where(n => n != "").Distinct())
                foreach (var item in LocalizationItems.Where(i => i.Culture == name && i.Component != null))
                    item.Component.GetType().GetProperty(item.PropertyName)?.SetValue(item.Component, item.Value);
        }
        public void ApplyLocalization(string cultureName) => ApplyLocalization(System.Globalization.CultureInfo.GetCultureInfo(cultureName));

        public event EventHandler DataSourceDemanded;
        public event EventHandler<ParametersRequestEventArgs> ParametersRequestBeforeShow;
        public event EventHandler<ParametersRequestEventArgs> ParametersRequestSubmit;

        internal void RaiseDataSourceDemanded() { OnDataSourceDemanded(EventArgs.Empty); }
        protected virtual void OnDataSourceDemanded(EventArgs e) { DataSourceDemanded?.Invoke(this, e); }

        protected virtual void OnParametersRequestBeforeShow(ParametersRequestEventArgs e) { ParametersRequestBeforeShow?.Invoke(this, e); }
        protected virtual void OnParametersRequestSubmit(ParametersRequestEventArgs e) { ParametersRequestSubmit?.Invoke(this, e); }

        // Builds the document: asks for data, raises the report's BeforePrint, then evaluates all bands.
        public void CreateDocument() => CreateDocument(false);
        /// <summary>
        /// buildPagesInBackground is ignored in this stub, and the document is always built at
        /// once, unlike DevExpress, which builds pages in the background when it is true.
        /// </summary>
        public void CreateDocument(bool buildPagesInBackground)
        {
            var thread = System.Threading.Thread.CurrentThread;
            var saved = thread.CurrentCulture;
            if (ReportCulture != null) thread.CurrentCulture = ReportCulture;
            try
            {
                RaiseDataSourceDemanded();
                // The report's own BeforePrint comes before its document is built; a handler that cancels it gets none.
                PrintingSystem.SetDocument(RaiseBeforePrint() ? new ReportRenderer(this).Render() : new List<List<string[]>>());
            }
            finally { thread.CurrentCulture = saved; }
        }

        void EnsureDocument() { if (PrintingSystem.PageCount == 0) CreateDocument(); }

        /// <summary>
        /// Each export rebuilds the document in this stub, while DevExpress exports an already
        /// created document without creating it again.
        /// </summary>
        public void ExportToPdf(Stream stream) { CreateDocument(); PrintingSystem.ExportToPdf(stream); }
        public void ExportToPdf(string path) { CreateDocument(); PrintingSystem.ExportToPdf(path); }
        public void ExportToHtml(Stream stream) { CreateDocument(); PrintingSystem.ExportToHtml(stream); }
        public void ExportToHtml(string path) { CreateDocument(); PrintingSystem.ExportToHtml(path); }
        public void ExportToXlsx(Stream stream) { CreateDocument(); PrintingSystem.ExportToXlsx(stream); }
        public void ExportToXlsx(string path) { CreateDocument(); PrintingSystem.ExportToXlsx(path); }
        /// <summary>
        /// The options are ignored in this stub, unlike DevExpress, which applies them to the
        /// export.
        /// </summary>
        public void ExportToXlsx(Stream stream, XlsxExportOptions options) => ExportToXlsx(stream);
        public void ExportToXlsx(string path, XlsxExportOptions options) => ExportToXlsx(path);
        public void ExportToXls(Stream stream) { CreateDocument(); PrintingSystem.ExportToXls(stream); }
        public void ExportToXls(string path) { CreateDocument(); PrintingSystem.ExportToXls(path); }
        public void ExportToCsv(Stream stream) { CreateDocument(); PrintingSystem.ExportToCsv(stream); }
        public void ExportToCsv(string path) { CreateDocument(); PrintingSystem.ExportToCsv(path); }
        public void ExportToText(Stream stream) { CreateDocument(); PrintingSystem.ExportToText(stream); }
        public void ExportToImage(Stream stream) { CreateDocument(); PrintingSystem.ExportToImage(stream); }
        public void ExportToImage(Stream stream, System.Drawing.Imaging.ImageFormat format) { CreateDocument(); PrintingSystem.ExportToImage(stream, format); }
        public void ExportToImage(string path) { CreateDocument(); PrintingSystem.ExportToImage(path); }

        public void Print() { EnsureDocument(); PrintingSystem.Print(); }
        public void Print(string printerName) { EnsureDocument(); PrintingSystem.Print(printerName); }

        // Asks the user for the visible parameters' values (raising ParametersRequestBeforeShow and
        // ParametersRequestSubmit); false when cancelled.
        public bool RequestParameterValues()
        {
            var visible = Parameters.Where(p => p.Visible).ToList();
            if (!RequestParameters || visible.Count == 0) return true;
            var infos = visible.Select(p => new ParameterInfo(p, ParameterEditors.Create(p))).ToArray();
            var args = new ParametersRequestEventArgs(infos);
            OnParametersRequestBeforeShow(args);
            if (!ParameterEditors.ShowDialog(DisplayName ?? Name, infos)) return false;
            OnParametersRequestSubmit(args);
            return true;
        }

        public void ShowPreview() { if (RequestParameterValues()) { CreateDocument(); new PrintPreviewRibbonFormEx { PrintingSystem = PrintingSystem }.Show(); } }
        public DialogResult ShowPreviewDialog() => ShowPreviewDialog(new PrintPreviewRibbonFormEx());

        // Asks for the parameters, creates the document and shows it in the given preview window.
        internal DialogResult ShowPreviewDialog(PrintPreviewRibbonFormEx form)
        {
            if (!RequestParameterValues()) return DialogResult.Cancel;
            CreateDocument();
            form.PrintingSystem = PrintingSystem;
            return form.ShowDialog();
        }
        public void ShowRibbonPreview() => ShowPreview();
        public DialogResult ShowRibbonPreviewDialog() => ShowPreviewDialog();

        public void SaveLayout(Stream stream) => ReportLayout.Save(this, stream);
        public void SaveLayout(string path) { using (var f = File.Create(path)) SaveLayout(f); }
        public void SaveLayoutToXml(Stream stream) => ReportLayout.Save(this, stream);
        public void SaveLayoutToXml(string path) => SaveLayout(path);
        public void LoadLayout(Stream stream) => ReportLayout.Load(this, stream);
        public void LoadLayout(string path) { using (var f = File.OpenRead(path)) LoadLayout(f); }
        public void LoadLayoutFromXml(Stream stream) => LoadLayout(stream);
        public void LoadLayoutFromXml(string path) => LoadLayout(path);
        public static XtraReport FromStream(Stream stream, bool loadState) { var r = new XtraReport(); r.LoadLayout(stream); return r; }
        public static XtraReport FromFile(string path, bool loadState) { var r = new XtraReport(); r.LoadLayout(path); return r; }
    }
}
