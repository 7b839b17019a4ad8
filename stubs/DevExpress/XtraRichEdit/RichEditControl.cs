using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Windows.Forms;
using DevExpress.XtraPrinting;
using DevExpress.XtraRichEdit.API.Native;

namespace DevExpress.XtraRichEdit
{
    // A rich-text editor window over the plain document model (see RichText): shows and edits the text,
    // loads and saves RTF/HTML/text, prints and raises ContentChanged.
    public class RichEditControl : RichTextBox, IPrintable
    {
        public RichEditControl()
        {
            Document = new Document(() => base.Text, v => base.Text = v);
            TextChanged += (s, e) => ContentChanged?.Invoke(this, EventArgs.Empty);
        }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Document Document { get; }
        public RichEditControlOptions Options { get; } = new RichEditControlOptions();
        public RichEditViewType ActiveViewType { get; set; }
        public DocumentLayoutUnit LayoutUnit { get; set; }
        public object MenuManager { get; set; }
        public event EventHandler ContentChanged;
        public event EventHandler DocumentLoaded;

        /// <summary>
        /// Here a value starting with {\rtf is parsed as RTF, while the DevExpress control treats
        /// Text as plain text.
        /// </summary>
        public override string Text { get { return base.Text; } set { base.Text = (value ?? "").TrimStart().StartsWith("{\\rtf") ? RichText.FromRtf(value) : value; } }
        public string RtfText { get { return RichText.ToRtf(base.Text); } set { base.Text = RichText.FromRtf(value); Modified = false; } }
        public string HtmlText { get { return RichText.ToHtml(base.Text); } set { base.Text = RichText.FromHtml(value); Modified = false; } }

        public void CreateNewDocument() { base.Text = ""; Modified = false; }
        public void LoadDocument(Stream stream, DocumentFormat format) { base.Text = DocumentIO.Read(stream, format); Modified = false; DocumentLoaded?.Invoke(this, EventArgs.Empty); }
        public void LoadDocument(string path) => LoadDocument(path, DocumentIO.FormatOf(path));
        public void LoadDocument(string path, DocumentFormat format) { using (var f = File.OpenRead(path)) LoadDocument(f, format); Options.DocumentSaveOptions.CurrentFileName = path; }
        public void SaveDocument(Stream stream, DocumentFormat format) { DocumentIO.Write(stream, base.Text, format); Modified = false; }
        public void SaveDocument(string path, DocumentFormat format) { using (var f = File.Create(path)) SaveDocument(f, format); Options.DocumentSaveOptions.CurrentFileName = path; }
        /// <summary>
        /// The dialog offers only RTF, HTML and text, while the DevExpress control also saves
        /// formats such as DOCX.
        /// </summary>
        public bool SaveDocumentAs()
        {
            using (var dlg = new SaveFileDialog { Filter = "Rich Text (*.rtf)|*.rtf|HTML (*.htm)|*.htm|Text (*.txt)|*.txt", FileName = Options.DocumentSaveOptions.DefaultFileName })
            {
                if (dlg.ShowDialog(FindForm()) != DialogResult.OK) return false;
                SaveDocument(dlg.FileName, DocumentIO.FormatOf(dlg.FileName));
                return true;
            }
        }

        public MailMergeOptions CreateMailMergeOptions() => new MailMergeOptions { DataSource = Options.MailMerge.DataSource, DataMember = Options.MailMerge.DataMember };
        public void MailMerge(MailMergeOptions options, Stream stream, DocumentFormat format) => DocumentIO.Write(stream, DocumentIO.Merge(base.Text, Document, Options, options), format);
        public void MailMerge(MailMergeOptions options, Document target) => target.Text = DocumentIO.Merge(base.Text, Document, Options, options);
        public void MailMerge(Document target) => MailMerge(null, target);
        public void MailMerge(RichEditDocumentServer target) => MailMerge(null, target.Document);

        /// <summary>
        /// Exports only the plain text, split into pages at form feeds, without any formatting.
        /// </summary>
        public void ExportToPdf(Stream stream) => DocumentIO.ExportToPdf(stream, base.Text);
        public void ExportToPdf(string path) { using (var f = File.Create(path)) ExportToPdf(f); }
        PrintingSystem Printing() { var ps = new PrintingSystem(); ps.SetDocument(DocumentIO.Pages(base.Text)); return ps; }
        public void Print() => Printing().Print();
        public void ShowPrintDialog()
        {
            using (var dlg = new PrintDialog { UseEXDialog = true })
                if (dlg.ShowDialog(FindForm()) == DialogResult.OK) Printing().Print(dlg.PrinterSettings.PrinterName);
        }
        public void ShowPrintPreview() { using (var f = new DevExpress.XtraPrinting.Preview.PrintPreviewRibbonFormEx { PrintingSystem = Printing() }) f.ShowDialog(FindForm()); }
        public IEnumerable<string[]> GetPrintRows() => DocumentIO.Rows(base.Text);
        public void BeginUpdate() => SuspendLayout();
        public void EndUpdate() => ResumeLayout();
    }
}
