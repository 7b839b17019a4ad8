using System;
using System.Collections;
using System.IO;
using System.Linq;
using System.Text;
using DevExpress.XtraPrinting;
using DevExpress.XtraRichEdit.API.Native;

namespace DevExpress.XtraRichEdit
{
    // Loading, saving, merging and exporting shared by the rich-edit server and control.
    public static class DocumentIO
    {
        /// <summary>
        /// Only .rtf, .htm, .html and .txt are recognized, and every other extension, .docx
        /// included, gives Undefined; DevExpress also maps formats such as OpenXml and Doc.
        /// </summary>
        public static DocumentFormat FormatOf(string path)
        {
            switch (Path.GetExtension(path ?? "").ToLowerInvariant())
            {
                case ".rtf": return DocumentFormat.Rtf;
                case ".htm": case ".html": return DocumentFormat.Html;
                case ".txt": return DocumentFormat.PlainText;
                default: return DocumentFormat.Undefined;
            }
        }

        public static string Read(Stream stream, DocumentFormat format)
        {
            var text = new StreamReader(stream, Encoding.UTF8, true).ReadToEnd();
            if (format == DocumentFormat.Rtf || (format == DocumentFormat.Undefined && text.TrimStart().StartsWith("{\\rtf"))) return RichText.FromRtf(text);
            if (format == DocumentFormat.Html || format == DocumentFormat.Mht) return RichText.FromHtml(text);
            if (format == DocumentFormat.PlainText || format == DocumentFormat.Undefined) return text;
            throw new NotSupportedException("The rich-edit stand-in reads RTF, HTML and plain text only, not " + format);
        }

        public static void Write(Stream stream, string text, DocumentFormat format)
        {
            string s;
            if (format == DocumentFormat.Rtf || format == DocumentFormat.Undefined) s = RichText.ToRtf(text);
            else if (format == DocumentFormat.Html || format == DocumentFormat.Mht) s = RichText.ToHtml(text);
            else if (format == DocumentFormat.PlainText) s = text;
            else throw new NotSupportedException("The rich-edit stand-in writes RTF, HTML and plain text only, not " + format);
            var bytes = (format == DocumentFormat.Rtf || format == DocumentFormat.Undefined ? Encoding.ASCII : new UTF8Encoding(false)).GetBytes(s);
            stream.Write(bytes, 0, bytes.Length);
        }

        /// <summary>
        /// The MergeMode, CopyTemplateStyles and HeaderFooterLinkToPrevious settings of the merge
        /// options are not used here, whereas DevExpress applies them.
        /// </summary>
        public static string Merge(string text, Document document, RichEditDocumentServerOptions options, MailMergeOptions merge)
        {
            var source = merge?.DataSource ?? options.MailMerge.DataSource;
            var member = merge?.DataMember ?? options.MailMerge.DataMember;
            IEnumerable records = source is System.ComponentModel.IListSource ls ? ls.GetList() : source is IEnumerable e && !(source is string) ? e : source == null ? null : new[] { source };
            if (records != null && !string.IsNullOrEmpty(member)) records = records.Cast<object>().SelectMany(r => (DevExpress.XtraReports.UI.ReportRenderer.GetMember(r, member) as IEnumerable ?? new object[0]).Cast<object>()).ToList();
            if (records != null && merge != null)
            {
                var list = records.Cast<object>().ToList();
                int last = merge.LastRecordIndex < 0 ? list.Count - 1 : Math.Min(merge.LastRecordIndex, list.Count - 1);
                records = list.Skip(merge.FirstRecordIndex).Take(last - merge.FirstRecordIndex + 1).ToList();
            }
            var sep = options.MailMerge.CustomSeparators;
            return RichText.Merge(text, records, options.Fields.UseCurrentCultureDateTimeFormat, sep.MaskDecimalSeparator, sep.MaskGroupSeparator, document.Variable);
        }

        public static System.Collections.Generic.List<string[]> Rows(string text) => (text ?? "").Replace("\r", "").Split('\n').Select(l => new[] { l }).ToList();

        public static System.Collections.Generic.List<System.Collections.Generic.List<string[]>> Pages(string text) => (text ?? "").Split('\f').Select(Rows).ToList();

        /// <summary>
        /// Writes the plain text split into pages at form feeds, without the formatting that
        /// DevExpress lays out.
        /// </summary>
        public static void ExportToPdf(Stream stream, string text) => PlainDocumentWriter.WritePdf(stream, Pages(text));
    }
}
