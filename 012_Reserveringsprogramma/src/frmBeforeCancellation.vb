' Shows a preview of a reservation cancellation in a dialog and lets the user set the percentage
' to charge, toggle lines and edit amounts in a grid. Each change asks the controller for a new
' CancellationPreview and stores it in _cancellation, which every later step builds on.
' TotalenHerberekenen then refreshes the total labels and rebinds the grid. The
' _inAnnuleringHerberekenen flag keeps grid edit events from feeding back into a recalculation
' that is already running. Option Compare Text makes string comparisons, including the FieldName
' checks, case-insensitive.
Option Compare Text

Imports Garrofen.Business
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Public Class frmBeforeCancellation

    Property PercentageTeRetouneren As Decimal
    Private _prijzeninclusiefBtw As Boolean
    Private _cancellation As CancellationPreview
    Private _controller As ReserveringBeheerController
    Private ReadOnly _recalculate As Boolean
    ReadOnly Property Cancellation As CancellationPreview
        Get
            Return _cancellation
        End Get
    End Property
    Private _inAnnuleringHerberekenen As Boolean
    Public Sub New(controller As ReserveringBeheerController, recalculate As Boolean, cancelReasons As String)

        ' Code die nodig is voor de Windows Form Designer.
        InitializeComponent()
        Text = My.Resources.UIStrings.AnnuleringMaken
        lblTeBetalenHuur.Text = My.Resources.UIStrings.PercentageHuurTeBetalenDoorGast
        btnOk.Text = My.Resources.UIStrings.Ok
        btnCancel.Text = My.Resources.UIStrings.Annuleren

        _controller = controller
        _recalculate = recalculate

        ' This preview uses percentage 0 and is replaced by the AnnuleringHerberekenen call at the
        ' end of the constructor, which uses the editor's value.
        _cancellation = controller.CalculateCancellation(recalculate, 0)
        _prijzeninclusiefBtw = InstellingenBeheerController.InstanceGet. _
                GetObservableObject().PrijzenInclusiefBtw

        If Not String.IsNullOrWhiteSpace(cancelReasons) Then
            lblCancelReason.Visible = True
            txtCancelReason.Visible = True
            ' The reasons come as one comma-separated string, and the first one is preselected.
            Dim reasons = cancelReasons.Split(","c)
            For Each reason In reasons
                txtCancelReason.Properties.Items.Add(reason)
            Next
            txtCancelReason.SelectedIndex = 0
        Else
            lblCancelReason.Visible = False
            txtCancelReason.Visible = False
        End If


        AnnuleringHerberekenen()
    End Sub

    Private Sub AnnuleringHerberekenen()
        ' While this flag is set, CellValueChanging returns at once, so replacing the data source
        ' cannot start a second recalculation. Finally clears the flag even if the controller
        ' throws.
        _inAnnuleringHerberekenen = True
        Try
            _cancellation = _controller.CalculateCancellation(_recalculate, txtTeAnnuleren.EditValue)

            Call TotalenHerberekenen()

            GridViewAnnuleringRegels.BestFitColumns()
        Finally
            _inAnnuleringHerberekenen = False
        End Try

    End Sub


    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' EditValue is an Object and is converted implicitly to Decimal for the caller to read
        ' after DialogResult.OK.
        PercentageTeRetouneren = txtTeAnnuleren.EditValue
        DialogResult = DialogResult.OK
        Close()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmBeforeCancellation_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        txtTeAnnuleren.Focus()
    End Sub

    Private Sub txtTeAnnuleren_EditValueChanged(sender As Object, e As EventArgs) Handles txtTeAnnuleren.EditValueChanged
        AnnuleringHerberekenen()
    End Sub

    ''' <summary>
    ''' The columns are rebuilt every time TotalenHerberekenen assigns a new Lines source. Any field
    ''' other than the two named ones is captioned Omschrijving and made read-only.
    ''' </summary>
    Private Sub GridViewAnnuleringRegels_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewAnnuleringRegels.DataSourceChanged
        GridViewAnnuleringRegels.PopulateColumns()

        For Each column As DevExpress.XtraGrid.Columns.GridColumn In GridViewAnnuleringRegels.Columns
            Select Case column.FieldName
                Case "CancellationAmount"
                    column.ColumnEdit = UIHelper.getCurrencyCalcEdit()
                    column.Caption = "Bedrag"
                Case "CancelLine"
                    column.Caption = "Annuleren"
                Case Else
                    column.Caption = "Omschrijving"
                    column.OptionsColumn.ReadOnly = True
            End Select
        Next

    End Sub

    Private Sub TotalenHerberekenen()
        _cancellation = _controller.TotalenHerberekenen(_cancellation)

        lblOrgineel.Text = String.Format("Origineel: {0:c}", _cancellation.TotalOriginal)

        Dim Payed = _cancellation.Payed
        lblBetaald.Text = String.Format("Betaald: {0:c}", Payed)

        Dim CancellationAmount = _cancellation.CancellationAmount
        lblAnnulering.Text = String.Format("Annulering: {0:c}", CancellationAmount)

        Dim total = _cancellation.Total
        ' A negative total means money goes back to the guest, so -50 is shown as 50 under the
        ' receive label.
        If total < 0 Then
            lblTotaal.Text = String.Format("Te ontvangen door gast: {0:c}", total * -1)
        Else
            lblTotaal.Text = String.Format("Te betalen door gast: {0:c}", total)
        End If

        GridControlAnnuleringRegels.DataSource = _cancellation.Lines
        GridControlAnnuleringRegels.Refresh()
        GridViewAnnuleringRegels.RefreshData()
    End Sub

    ''' <summary>
    ''' This fires while a cell is being edited, so the new value is read from e.Value and written
    ''' into the row by hand before recalculating.
    ''' </summary>
    Private Sub GridViewAnnuleringRegels_CellValueChanging(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridViewAnnuleringRegels.CellValueChanging
        If _inAnnuleringHerberekenen Then
            Return
        End If

        If e.Column.FieldName = "CancelLine" Then
            Dim annuleringsRegel As CancellationLine = CType(GridViewAnnuleringRegels.GetRow(e.RowHandle), CancellationLine)
            annuleringsRegel.CancelLine = e.Value

            ' The controller recalculates only the toggled row, using the current percentage.
            _cancellation = _controller.CalculateCancellationLine(_cancellation, e.RowHandle, txtTeAnnuleren.EditValue)
        End If

        If e.Column.FieldName = "CancellationAmount" Then

            If IsNumeric(e.Value) = False Then
                Return
            End If

            Dim annuleringsRegel As CancellationLine = CType(GridViewAnnuleringRegels.GetRow(e.RowHandle), CancellationLine)
            ' Separators are removed and the result is divided by 100, which assumes two decimals:
            ' "12,50" becomes 1250 and then 12.5.
            annuleringsRegel.CancellationAmount = CDec(CStr(e.Value).Replace(",", "").Replace(".", "")) / 100

        End If

        ' A non-numeric amount returns earlier, so the totals are not refreshed for it.
        Call TotalenHerberekenen()
    End Sub
End Class
