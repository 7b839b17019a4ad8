namespace DevExpress.XtraRichEdit
{
    public delegate void CalculateDocumentVariableEventHandler(object sender, CalculateDocumentVariableEventArgs e);
}
