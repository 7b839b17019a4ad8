' Pairs an ImportStatus with a reason text; both stay writable through properties after
' construction.
Imports Garrofen.ReserveringsProgramma.Koppeling

Namespace Sync
Public Class Status
    Private varImportStatus As ImportStatus
    Private varReden As String

    ''' <summary>
    ''' When no reason is given, it defaults to an empty string rather than Nothing.
    ''' </summary>
    Public Sub New(importStatus As ImportStatus, Optional reden As String = "")
        Me.varImportStatus = importStatus
        Me.varReden = reden
    End Sub
	Public Property ImportStatus() As ImportStatus
		Get
			Return varImportStatus
		End Get
		Set
			Me.varImportStatus = value
		End Set
	End Property
	Public Property Reden() As String
		Get
			Return varReden
		End Get
		Set
			Me.varReden = value
		End Set
	End Property
End Class
End Namespace
