' Lets the user choose a reservation group and a date range, then, after a confirmation box, has
' ReserveringLijstController regroup the reservations in that range. The Load handler fills the
' group list from its own controller and defaults the dates to next month. The event-args class
' carries one grouped reservation view.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors

Public Class frmReserveringenHerindelenSelectie

    Dim _controller As ReserveringGroepBeheerController = New ReserveringGroepBeheerController(False)

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnHerindelen.Click
        Dim result = XtraMessageBox.Show(Me, "Weet u zeker dat u de reserveringen over de geselecteerde periode wilt herindelen? Deze actie is niet meer terug te draaien.", "Herindelen?", MessageBoxButtons.OKCancel)

        If (result <> DialogResult.Cancel) Then
            ' The cast relies on the combo holding only the ReserveringGroep objects added in
            ' Load.
            ReserveringLijstController.InstanceGet.ReserveringenHerindelen(Me.dtVanaf.DateTime, Me.dtTotEnMet.DateTime, CType(cmbGroep.SelectedItem, ReserveringGroep).ID)
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmReserveringenHerindelenSelectie_Load(sender As Object, e As EventArgs) Handles Me.Load
        _controller.Refresh()
        Dim lijst = _controller.GetObservableObject

        For Each g In lijst
            cmbGroep.Properties.Items.Add(g)
        Next

        ' Preselects the first group so the OK handler has an item to cast.
        cmbGroep.SelectedIndex = 0

        ' Example: on 15 March this gives 1 April.
        dtVanaf.EditValue = New DateTime(DateTime.Now.AddMonths(1).Year, DateTime.Now.AddMonths(1).Month, 1)
        ' The end date is one month on, so 1 April gives 1 May.
        dtTotEnMet.EditValue = dtVanaf.DateTime.AddMonths(1)
    End Sub
End Class

Public Class ReserveringChangedEventArgs
    Inherits EventArgs

    Public Property Reservering As ReserveringenGroupedView
End Class
