using System;

namespace DevExpress.XtraRichEdit.API.Native
{
    // The document of a rich-edit server or control: its text, and the DOCVARIABLE event.
    public class Document
    {
        readonly Func<string> get; readonly Action<string> set;
        public Document(Func<string> get, Action<string> set) { this.get = get; this.set = set; }
        public string Text { get { return get(); } set { set(value ?? ""); } }
        public string RtfText { get { return RichText.ToRtf(get()); } set { set(RichText.FromRtf(value)); } }
        public string HtmlText { get { return RichText.ToHtml(get()); } set { set(RichText.FromHtml(value)); } }
        public event CalculateDocumentVariableEventHandler CalculateDocumentVariable;

        internal object Variable(string name)
        {
            var e = new CalculateDocumentVariableEventArgs(name);
            CalculateDocumentVariable?.Invoke(this, e);
            return e.Handled || e.Value != null ? e.Value : null;
        }

        public void AppendText(string text) => set(get() + text);
        public void InsertText(int position, string text) => set(get().Insert(Math.Min(position, get().Length), text));
        public int ReplaceAll(string find, string replaceWith)
        {
            var t = get(); if (string.IsNullOrEmpty(find)) return 0;
            int n = (t.Length - t.Replace(find, "").Length) / find.Length;
            set(t.Replace(find, replaceWith ?? ""));
            return n;
        }
        /// <summary>
        /// Empty here; in DevExpress, BeginUpdate and EndUpdate suspend and resume document
        /// updates.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public void Delete() => set("");
    }
}
