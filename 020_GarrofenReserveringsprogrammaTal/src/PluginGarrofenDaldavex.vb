' Provides a reservation-screen plugin that checks the current reservation, gives it a Vrijveld3
' number if it has none, and opens the export dialog. Initialize must run before Execute, because
' the controller that Execute uses is set only there.
Imports Garrofen.Reserveringsprogramma.Api
Imports Garrofen.Reserveringsprogramma
Imports System.Drawing
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class PluginGarrofenDaldavex
    Implements IGarrofenPluginReservering

    ''' <summary>
    ''' Set only by Initialize. Execute dereferences it with no null check.
    ''' </summary>
    Private _Controller As ReserveringBeheerController

    Public Sub New()
        Me.Caption = "Export Thaler"
        Me.Icon = My.Resources.export1
    End Sub

    Public Property Caption As String Implements IGarrofenPlugin.Caption

    Public Property Icon As Bitmap Implements IGarrofenPlugin.Icon


    Public Function Execute() As Boolean Implements IGarrofenPluginReservering.Execute
        If _Controller.Reservering.ID = 0 Then
            Throw New Exception("Buchung nicht gespeichert.")
        End If
        If _Controller.Reservering.KlantID = 0 Then
            Throw New Exception("Kein Kunde ausgewählt.")
        End If
        ' Status values 4, 9, 10, 11 and 12 are rejected. Every other status continues to the
        ' export.
        If _Controller.Reservering.Status = 9 OrElse _Controller.Reservering.Status = 10 OrElse _Controller.Reservering.Status = 4 OrElse _Controller.Reservering.Status = 12 OrElse _Controller.Reservering.Status = 11 Then Throw New Exception("Diese Art sollte nicht nach Veltetro gesendet werden.")

        ' Tells the dialog whether the number was assigned during this call.
        Dim nieuw As Boolean = False
        If String.IsNullOrWhiteSpace(_Controller.Reservering.Vrijveld3) Then
            nieuw = True
            _Controller.Reservering.Vrijveld3 = _Controller.NextVrijVeld3Daldavex()
            ' The new number is saved before the dialog opens. An existing Vrijveld3 value is kept
            ' unchanged.
            _Controller.Update(UpdateCheckAction.None, True, True, False)
        End If
        ' Using disposes the form once the modal dialog closes. The dialog result is ignored, so
        ' Execute returns True whenever no exception is thrown.
        Using ff As New frmExportThaler(_Controller.Reservering, nieuw)
            ff.ShowDialog()
        End Using

        Return True
    End Function

    Public Function Initialize(controller As ReserveringBeheerController) As Boolean Implements IGarrofenPluginReservering.Initialize
        _Controller = controller
        Return True
    End Function
End Class
