' Lets the user pick a reservation and hands it to the caller through the read-only Reservering
' property after the dialog closes. The search control lists only reservations that pass the
' filter. Each change of active row updates the stored choice. An attempt to open a row ends the
' dialog with OK.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class frmExtraVerkoop
    Public ReadOnly Property Reservering As ReserveringenGroupedView
        Get
            Return _reservering
        End Get
    End Property

    Private _reservering As ReserveringenGroupedView
    Public Sub New()
        InitializeComponent()
        ' A row appears only if its Status is one of these four codes and its departure date is
        ' strictly after LastDate, so a departure equal to LastDate is left out.
        UsrSearchReserveringen1.RefreshDatasource(Function(r) {0, 1, 2, 16}.
                                                                       Contains(r.Status) AndAlso r.Vertrekdatum > ReserveringLijstController.LastDate)
        btnOk.Text = My.Resources.UIStrings.Ok
        btnCancel.Text = My.Resources.UIStrings.Annuleren
        Text = My.Resources.UIStrings.ExtraVerkoop
    End Sub

    Private Sub UsrSearchReserveringen1_ActiveReserveringChanged(sender As Object, e As ReserveringChangedEventArgs) Handles UsrSearchReserveringen1.ActiveReserveringChanged
        _reservering = e.Reservering
    End Sub

    Private Sub UsrSearchReserveringen1_BeforeReserveringOpened(sender As Object, e As BeforeReserveringOpenedEventArgs) Handles UsrSearchReserveringen1.BeforeReserveringOpened
        ' Cancelling stops the search control from opening the reservation itself, so it is
        ' returned to the caller instead.
        e.Cancel = True
        _reservering = e.Reservering
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' OK returns the last active reservation, which stays Nothing if none was ever made
        ' active.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub frmExtraVerkoop_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub
End Class
