using System;
using System.Collections.Generic;
using System.IO;
using DevExpress.XtraPrinting;
using DevExpress.XtraRichEdit.API.Native;

namespace DevExpress.XtraRichEdit
{
    // A document without a window: holds text (see RichText), loads and saves RTF/HTML/text, mail merges
    // its fields with the records of a data source and exports plain PDF.
    public class RichEditDocumentServer : IDisposable, IPrintable
    {
        string text = "";
        public RichEditDocumentServer() { Document = new Document(() => text, v => { text = v; Modified = true; }); }
        public Document Document { get; }
        public RichEditDocumentServerOptions Options { get; } = new RichEditDocumentServerOptions();
        public bool Modified { get; set; }
        public string Text { get { return Shown; } set { text = value ?? ""; } }
        public string RtfText { get { return RichText.ToRtf(Shown); } set { text = RichText.FromRtf(value); } }
        public string HtmlText { get { return RichText.ToHtml(Shown); } set { text = RichText.FromHtml(value); } }

        // With ViewMergedData the document shows its fields merged with the active record.
        string Shown
        {
            get
            {
                var mm = Options.MailMerge;
                if (!mm.ViewMergedData || mm.DataSource == null) return text;
                return DocumentIO.Merge(text, Document, Options, new MailMergeOptions { DataSource = mm.DataSource, DataMember = mm.DataMember, FirstRecordIndex = mm.ActiveRecord, LastRecordIndex = mm.ActiveRecord });
            }
        }

        public void CreateNewDocument() { text = ""; Modified = false; }
        public void LoadDocument(Stream stream, DocumentFormat format) { text = DocumentIO.Read(stream, format); Options.DocumentSaveOptions.CurrentFormat = format; Modified = false; }
        public void LoadDocument(string path) => LoadDocument(path, DocumentIO.FormatOf(path));
        public void LoadDocument(string path, DocumentFormat format) { using (var f = File.OpenRead(path)) LoadDocument(f, format); Options.DocumentSaveOptions.CurrentFileName = path; }
        public void LoadDocument(byte[] bytes, DocumentFormat format) => LoadDocument(new MemoryStream(bytes), format);
        public void SaveDocument(Stream stream, DocumentFormat format) { DocumentIO.Write(stream, text, format); Modified = false; }
        public void SaveDocument(string path, DocumentFormat format) { using (var f = File.Create(path)) SaveDocument(f, format); }

        public MailMergeOptions CreateMailMergeOptions() => new MailMergeOptions { DataSource = Options.MailMerge.DataSource, DataMember = Options.MailMerge.DataMember };
        public void MailMerge(MailMergeOptions options, Stream stream, DocumentFormat format) => DocumentIO.Write(stream, DocumentIO.Merge(text, Document, Options, options), format);
        public void MailMerge(Stream stream, DocumentFormat format) => MailMerge(null, stream, format);
        public void MailMerge(MailMergeOptions options, Document target) => target.Text = DocumentIO.Merge(text, Document, Options, options);
        public void MailMerge(Document target) => MailMerge(null, target);
        public void MailMerge(MailMergeOptions options, RichEditDocumentServer target) => MailMerge(options, target.Document);
        public void MailMerge(RichEditDocumentServer target) => MailMerge(null, target.Document);

        public void ExportToPdf(Stream stream) => DocumentIO.ExportToPdf(stream, text);
        public void ExportToPdf(string path) { using (var f = File.Create(path)) ExportToPdf(f); }
        /// <summary>
        /// Prints the plain text at once, split into pages at form feeds, without formatting.
        /// </summary>
        public void Print()
        {
            var ps = new PrintingSystem();
            ps.SetDocument(DocumentIO.Pages(text));
            ps.Print();
        }
        public IEnumerable<string[]> GetPrintRows() => DocumentIO.Rows(text);
        /// <summary>
        /// BeginUpdate, EndUpdate and Dispose are empty here; DevExpress batches updates and
        /// releases document resources.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public void Dispose() { }
    }
}
