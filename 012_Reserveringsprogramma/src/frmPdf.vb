''' <summary>
''' Shows a PDF (an attachment of a mail) in a browser control: the stream is written to a temp
''' .pdf file, which the browser's PDF viewer opens. The caller's stream is only read.
''' </summary>
Public Class frmPdf
    Inherits DevExpress.XtraEditors.XtraForm
    Private ReadOnly WebBrowser1 As New WebBrowser With {.Dock = DockStyle.Fill}

    Public Sub New(pdf As System.IO.MemoryStream)
        Dim pad = System.IO.Path.ChangeExtension(System.IO.Path.GetTempFileName(), ".pdf")
        System.IO.File.WriteAllBytes(pad, pdf.ToArray())
        Text = "PDF"
        ClientSize = New Size(800, 900)
        Controls.Add(WebBrowser1)
        WebBrowser1.Navigate(pad)
    End Sub
End Class
