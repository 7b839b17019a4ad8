' Acts as a reservation-program plugin that exports the current booking. Initialize stores the
' controller, and Execute needs it set first. Execute validates the booking and then opens the
' export form modally. Failed checks raise exceptions with German messages instead of returning
' False.
Imports Garrofen.Reserveringsprogramma.Api
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class PluginGarrofenVeltetro
	Implements IGarrofenPluginReservering


	Private _Controller As ReserveringBeheerController

	Public Property Caption As String = "Export Veltetro" Implements IGarrofenPluginReservering.Caption
	Public Property Icon As Bitmap = My.Resources.box_out Implements IGarrofenPluginReservering.Icon

	Public Function Execute() As Boolean Implements IGarrofenPluginReservering.Execute
		' A zero ID or pending changes both abort before any form opens.
		If _Controller.Reservering.ID = 0 OrElse _Controller.NeedsSave = True Then Throw New Exception("Buchung nicht gespeichert.")
		If _Controller.Reservering.KlantID = 0 Then Throw New Exception("Kein Kunde ausgewählt.")
		If _Controller.Reservering.Status = 9 OrElse
			_Controller.Reservering.Status = 10 OrElse
			_Controller.Reservering.Status = 4 OrElse
			_Controller.Reservering.Status = 12 OrElse
			_Controller.Reservering.Status = 11 OrElse
			_Controller.Reservering.Status = 17 OrElse
			_Controller.Reservering.Status = 5 OrElse
			_Controller.Reservering.Status = 15 OrElse
			_Controller.Reservering.Status = 6 Then

			Throw New Exception("Diese Art sollte nicht nach Veltetro gesendet werden.")
		End If

		Dim autoExport As Boolean = False
		' The form gets the same controller with autoExport False and is disposed once the dialog
		' closes.
		Using frm As New frmExportVeltetro(_Controller, autoExport)
			frm.ShowDialog()
		End Using

		' Returns True however the dialog was closed.
		Return True
	End Function

	Public Function Initialize(controller As ReserveringBeheerController) As Boolean Implements IGarrofenPluginReservering.Initialize
		_Controller = controller
		Return True
	End Function

End Class
