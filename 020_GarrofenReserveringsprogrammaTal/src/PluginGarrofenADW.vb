' Lets the reservation screen check the current booking, give its fourth free field a number from
' the controller when that field is blank, and then open the Veltetro export dialog for it.
' Initialize must run before Execute, because Execute reads the controller that Initialize stores.
Imports Garrofen.Reserveringsprogramma.Api
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class PluginGarrofenADW
    Implements IGarrofenPluginReservering

    Private _Controller As ReserveringBeheerController

    Public Property Caption As String Implements IGarrofenPlugin.Caption
    Public Property Icon As Bitmap Implements IGarrofenPlugin.Icon

    Public Sub New()
        Caption = "Export Veltetro"
        Icon = My.Resources.export1
    End Sub

    Public Function Execute() As Boolean Implements IGarrofenPlugin.Execute
        ' Failures are raised as exceptions rather than returned as False: ID zero, KlantID zero,
        ' or any of the five status codes on the next checks.
        If _Controller.Reservering.ID = 0 Then Throw New Exception("Buchung nicht gespeichert.")
        If _Controller.Reservering.KlantID = 0 Then Throw New Exception("Kein Kunde ausgewählt.")
        If _Controller.Reservering.Status = 9 OrElse _Controller.Reservering.Status = 10 OrElse _Controller.Reservering.Status = 4 OrElse _Controller.Reservering.Status = 12 OrElse _Controller.Reservering.Status = 11 Then Throw New Exception("Diese Art sollte nicht nach Veltetro gesendet werden.")

        ' True only when this call assigned the number; the dialog receives this flag.
        Dim BuchungwarInVeltetro As Boolean = False
        If String.IsNullOrWhiteSpace(_Controller.Reservering.Vrijveld4) Then
            BuchungwarInVeltetro = True
            ' Blank or whitespace only, so a repeated export keeps the first number; Update runs
            ' before the dialog opens.
            _Controller.Reservering.Vrijveld4 = _Controller.NextVrijVeld4ADW()
            _Controller.Update(UpdateCheckAction.None, True, True, False)
        End If

        Using E As New frmExportVeltetro2(_Controller.Reservering, BuchungwarInVeltetro)
            E.ShowDialog()
        End Using
        Return True
    End Function

    Public Function Initialize(controller As ReserveringBeheerController) As Boolean Implements IGarrofenPluginReservering.Initialize
        _Controller = controller
        Return True
    End Function
End Class
