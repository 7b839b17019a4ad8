Imports Garrofen.Data.Models

''' <summary>
''' What usrEmailTemlate shows after a change: subject and body of the template for the
''' reservation status on the country tab, and whether the text itself changed.
''' </summary>
Public Class TemplateChangedEventArgs
    Inherits EventArgs

    Public Sub New(onderwerp As String, bericht As String, template As ReserveringStatus, land As Integer, contentChanged As Boolean)
        Me.Onderwerp = onderwerp
        Me.Bericht = bericht
        Me.Template = template
        Me.Land = land
        Me.ContentChanged = contentChanged
    End Sub

    Public ReadOnly Property Onderwerp As String
    Public ReadOnly Property Bericht As String
    Public ReadOnly Property Template As ReserveringStatus
    Public ReadOnly Property Land As Integer
    Public ReadOnly Property ContentChanged As Boolean
End Class
