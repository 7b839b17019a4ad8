''' <summary>
''' Outcome of one exported or imported item, as this program's progress list shows it. The form
''' converts the Exact controller's Sync.Status into this one.
''' </summary>
Public Class Status
    Public Sub New(importStatus As ImportStatus, reden As String)
        Me.ImportStatus = importStatus
        Me.Reden = reden
    End Sub

    Public Property ImportStatus As ImportStatus
    Public Property Reden As String
End Class
