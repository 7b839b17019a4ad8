Imports System.Net.Mail
Imports DevExpress.XtraRichEdit

''' <summary>
''' Puts the text of a rich-edit control or document server into a mail message as its HTML body.
''' </summary>
Public Class RichEditMailMessageExporter
    Implements IDisposable

    Private ReadOnly _html As Func(Of String)
    Private ReadOnly _message As MailMessage

    Public Sub New(control As RichEditControl, message As MailMessage)
        _html = Function() control.HtmlText
        _message = message
    End Sub

    Public Sub New(server As RichEditDocumentServer, message As MailMessage)
        _html = Function() server.HtmlText
        _message = message
    End Sub

    Public Sub Export()
        _message.IsBodyHtml = True
        _message.Body = _html()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
