''' <summary>
''' Shows a search grid of reservations for one customer and lets the user pick several to hand back
''' to the caller. The constructor filters the grid to reservations with status 0 or 1 whose ID is
''' not in the given list, and which are billed to the customer. A reservation is billed to the
''' customer when its invoice customer equals it, or when it has no invoice customer and its own
''' customer does; one with invoice customer 5 and customer 7 appears only for 5. OK, or trying to
''' open a reservation, closes the dialog with OK, after which the caller reads Reserveringen.
''' </summary>
Public Class frmFacturenToevoegen

    Public ReadOnly Property Reserveringen As List(Of Garrofen.Data.Models.Reservering)
        Get
            Dim res = New List(Of Garrofen.Data.Models.Reservering)()
            ' Each selected row is reloaded through ReserveringLijstController.FetchByID, so the
            ' result follows the grid's selection order, with one entry per selected row.
            Dim geselecteerderows = Me.UsrSearchReserveringen1.gridViewReserveringen.GetSelectedRows()
            For Each rownr In geselecteerderows
                Dim row = Me.UsrSearchReserveringen1.gridViewReserveringen.GetRow(rownr)
                Dim x As Garrofen.Data.Models.Reservering
                ' The grid can hand back a read-only proxy instead of the view object, so the row
                ' is unwrapped through OriginalRow before its ID is read.
                If TypeOf (row) Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
                    Dim proxy As DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread = row
                    Dim obj As Garrofen.Data.Models.ReserveringenGroupedView = proxy.OriginalRow
                    Dim objid = obj.ID
                    x = Garrofen.ReserveringsProgramma.Controllers.ReserveringLijstController.FetchByID(objid)
                Else
                    Dim obj As Garrofen.Data.Models.ReserveringenGroupedView = row
                    Dim objid = obj.ID
                    x = Garrofen.ReserveringsProgramma.Controllers.ReserveringLijstController.FetchByID(objid)
                End If

                res.Add(x)

            Next

            Return res
        End Get
    End Property

    Public Sub New(klant As Integer, allreadyadded As List(Of Integer))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.UsrSearchReserveringen1.RefreshDatasource(Function(r As Garrofen.Data.Models.ReserveringenGroupedView) {0, 1}.Contains(r.Status) AndAlso Not allreadyadded.Contains(r.ID) AndAlso ((r.FactuurKlantID.HasValue AndAlso r.FactuurKlantID.Value = klant) OrElse (r.FactuurKlantID.HasValue = False AndAlso r.KlantID = klant)))
        ' Row multi-select lets Reserveringen return more than one reservation.
        Me.UsrSearchReserveringen1.gridViewReserveringen.OptionsSelection.MultiSelect = True
        Me.UsrSearchReserveringen1.gridViewReserveringen.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect
        Me.Text = "Reserveringen toevoegen"
        Me.btnOk.Text = My.Resources.UIStrings.Ok
        Me.btnCancel.Text = My.Resources.UIStrings.Annuleren
    End Sub

    Private Sub UsrSearchReserveringen1_BeforeReserveringOpened(sender As Object, e As BeforeReserveringOpenedEventArgs) Handles UsrSearchReserveringen1.BeforeReserveringOpened
        ' Opening is cancelled; the request instead confirms the dialog with the current
        ' selection.
        e.Cancel = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmExtraVerkoop_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

End Class
