using System;

namespace DevExpress.XtraRichEdit
{
    // Asks for the value of a DOCVARIABLE field; Value may be text or another document server.
    public class CalculateDocumentVariableEventArgs : EventArgs
    {
        public CalculateDocumentVariableEventArgs(string variableName) { VariableName = variableName; }
        public string VariableName { get; }
        public object Value { get; set; }
        public bool Handled { get; set; }
        public bool KeepLastParagraph { get; set; }
    }
}
