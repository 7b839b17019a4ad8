' Lets the user record a payment toward a reservation's final settlement. The constructor shows
' the totals, prefills the amount with the outstanding sum, lists only the payment methods the
' user is permitted to use, and binds the reservation's existing payments to a grid. The read-only
' properties expose the entered amount and chosen method once OK sets DialogResult.OK. Deleting
' rows through the grid navigator removes payments via the shared controller and saves them at
' once. Option Compare Text makes string comparisons, such as the column FieldName checks,
' case-insensitive.
Option Compare Text

Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid

Public Class frmBetalingEindafrekening

    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Holds the reservation loaded in the constructor; RemoveSelectedBetalingen edits and saves it
    ''' through this instance.
    ''' </summary>
    Dim _controller As New ReserveringBeheerController
    Dim varBetaalIndex As Integer
    Dim varIsCreated As Boolean = False
    Dim _journaalpostId As Integer?
    Public Sub SetBetaalwijze(via As Integer)

        ' Wanneer de betaalwijze toegestaan is een die optie standaard selecteren
        ' Anders de optie er uit laten zien met label, disabled knop
        Try
            ' The cast relies on FillBetaalwijzeCombo adding only Betaalwijze objects, so the
            ' search covers only methods the user is permitted to use.
            Dim result = cmbBetaalwijze.Properties.Items.Cast(Of Object)().Where(Function(i) CType(i, Garrofen.Data.Models.Betaalwijze).ID = via).FirstOrDefault
            cmbBetaalwijze.EditValue = result
            If result Is Nothing Then
                Me.btnOk.Enabled = False
                ' The method exists but is not permitted here, so its name comes from the full
                ' list while the combo keeps no value.
                cmbBetaalwijze.Text = BetaalwijzeLijstController.InstanceGet().GetById(via).Naam
            Else
                Me.btnOk.Enabled = True
            End If
        Catch ex As Exception
            Me.btnOk.Enabled = False
            cmbBetaalwijze.Text = String.Format("Betaalwijze met id {0} niet gevonden", via)
        End Try
    End Sub
    Public Sub New(totaal As Decimal, betaald As Decimal, nogbetalen As Decimal, reserveringid As Integer)
        InitializeComponent()

        txtTotaal.EditValue = totaal
        txtBetaald.EditValue = betaald
        txtNogBetalen.EditValue = nogbetalen
        ' The amount starts at the outstanding sum, e.g. totaal 500 and betaald 200 with
        ' nogbetalen 300 gives 300; the three figures are not checked against each other.
        txtBedrag.EditValue = nogbetalen


        ' Filling the combo selects its first item, which runs cmbBetaalwijze_SelectedIndexChanged
        ' before the captions below are set.
        FillBetaalwijzeCombo()
        txtBetaaldatum.DateTime = Now().Date

        btnOk.Text = My.Resources.UIStrings.Ok
        btnCancel.Text = My.Resources.UIStrings.Annuleren
        GroupControl2.Text = My.Resources.UIStrings.Totalen
        LabelControl7.Text = My.Resources.UIStrings.TeBetalen
        LabelControl6.Text = My.Resources.UIStrings.Betaald
        LabelControl5.Text = My.Resources.UIStrings.Totaal
        GroupControl1.Text = My.Resources.UIStrings.Betaling
        lblFactnummer.Text = My.Resources.UIStrings.Nr
        LabelControl1.Text = My.Resources.UIStrings.Betaaldatum
        LabelControl3.Text = My.Resources.UIStrings.Betaalwijze
        LabelControl2.Text = My.Resources.UIStrings.Bedrag
        Me.Text = My.Resources.UIStrings.BetalingToevoegen
        ' Because this runs after the combo is filled, it replaces the Description caption that
        ' the selection handler sets for a payment-provider method.
        LabelControl4.Text = My.Resources.UIStrings.Referentie


        ' The grid binds to the loaded reservation's Betaling collection, so removals made through
        ' the controller show after a rebind.
        _controller.Read(reserveringid)
        gridControlBetalingen.DataSource = _controller.Reservering.Betaling

        AddHandler gridControlBetalingen.EmbeddedNavigator.ButtonClick, AddressOf GridControlBetalingen_EmbeddedNavigator_ButtonClick
    End Sub
    Private Sub FillBetaalwijzeCombo()
        Dim betaalwijzen = BetaalwijzeLijstController.InstanceGet().FetchAll()

        For Each betaalwijze As Garrofen.Data.Models.Betaalwijze In betaalwijzen
            ' Each method needs its own permission key built from its name, e.g. a method named
            ' Pin needs "Planbord.Reserveringen.Betalingen.Pin".
            If GebruikerBeheerController.ActieToegestaan(String.Format("Planbord.Reserveringen.Betalingen.{0}", betaalwijze.Naam)) Then
                cmbBetaalwijze.Properties.Items.Add(betaalwijze)
            End If
        Next

        cmbBetaalwijze.SelectedIndex = 0
    End Sub


    ReadOnly Property Bedrag As Decimal
        Get
            ' Reads EditValue when accessed, so it reflects any edit the user made to the
            ' prefilled amount.
            Bedrag = txtBedrag.EditValue
        End Get
    End Property
    ReadOnly Property Betaalwijze As Garrofen.Data.Models.Betaalwijze
        Get
            ' Nothing when SetBetaalwijze found no permitted match, because the combo then has no
            ' value.
            Betaalwijze = cmbBetaalwijze.EditValue
        End Get
    End Property

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            Dim via As Garrofen.Data.Models.Betaalwijze = cmbBetaalwijze.EditValue
            ' A method that requires a reference keeps the dialog open until one is entered; Exit
            ' Sub skips the Close below.
            If via.ReferenceRequired AndAlso String.IsNullOrWhiteSpace(txtReferentie.Text) Then
                XtraMessageBox.Show(Me, "Vul een referentie in.", "Referentie ontbreekt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            ' After the message the form still closes at the next line, without DialogResult.OK.
            XtraMessageBox.Show(Me, ex.Message, "Fout bij opslaan", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Close()
    End Sub
    Private Sub cmbBetaalwijze_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles cmbBetaalwijze.CustomDisplayText
        If Not e.Value Is Nothing AndAlso TypeOf e.Value Is Garrofen.Data.Models.Betaalwijze Then
            Dim betaalwijze As Garrofen.Data.Models.Betaalwijze = e.Value
            e.DisplayText = betaalwijze.Naam
        Else
            ' Covers values that are not Betaalwijze objects, so the combo shows them as they are.
            e.DisplayText = e.Value
        End If
    End Sub

    Private Sub cmbBetaalwijze_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBetaalwijze.SelectedIndexChanged
        ' A payment-provider method hides the date, the method choice and OK, and fixes the
        ' reference text; nothing in this handler shows them again if another method is picked.
        If TypeOf cmbBetaalwijze.EditValue Is Garrofen.Data.Models.Betaalwijze AndAlso CType(cmbBetaalwijze.EditValue, Garrofen.Data.Models.Betaalwijze).UseForPaymentProvider Then
            txtReferentie.Text = "Betaling eindafrekening"
            cmbBetaalwijze.Visible = False
            LabelControl3.Visible = False
            txtBetaaldatum.Visible = False
            LabelControl1.Visible = False
            btnOk.Visible = False
            LabelControl4.Text = Garrofen.Dto.Resources.ResourceStrings.Description
        End If

        ' Only the method with ID 3 shows the invoice-number field; every other selection, or no
        ' selection, hides it.
        If cmbBetaalwijze.EditValue IsNot Nothing AndAlso TypeOf cmbBetaalwijze.EditValue Is Garrofen.Data.Models.Betaalwijze AndAlso CType(cmbBetaalwijze.EditValue, Garrofen.Data.Models.Betaalwijze).ID = 3 Then
            txtFactuurnummer.Visible = True
            lblFactnummer.Visible = True
        Else
            txtFactuurnummer.Visible = False
            lblFactnummer.Visible = False
        End If
    End Sub

#Region "Remove betalingen"
    Private Sub GridControlBetalingen_EmbeddedNavigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs)
        If e.Button.ButtonType = NavigatorButtonType.Remove Then
            RemoveSelectedBetalingen()
        End If
    End Sub
    Private Sub RemoveSelectedBetalingen()
        Try
            If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Betalingen.Verwijderen") Then
                ' Throwing sends the refusal to the Catch below, which shows it as a message.
                Throw New Exception("U heeft geen rechten om betalingen te verwijderen.")

            End If
            ' Nothing is removed while a cell editor is open.
            If GridViewBetalingen.ActiveEditor Is Nothing Then
                Dim betaling = TryCast(GridViewBetalingen.GetFocusedRow(), Garrofen.Data.Models.Betaling)
                ' Only the focused row is checked for BetaaldViaReservering; when it passes, every
                ' selected row is removed.
                If betaling Is Nothing OrElse Not betaling.BetaaldViaReservering.HasValue Then
                    For Each rowHandle As Integer In GridViewBetalingen.GetSelectedRows()
                        ' Rows are removed by data-source index, so sorting or filtering in the
                        ' view does not change which payment is deleted.
                        _controller.RemoveBetaling(GridViewBetalingen.ViewRowHandleToDataSourceIndex(rowHandle))
                    Next
                    ' Saves straight away, so the removal takes effect even if the dialog is then
                    ' cancelled.
                    _controller.Update(UpdateCheckAction.InformError, False, True, False)
                    gridControlBetalingen.DataSource = _controller.Reservering.Betaling
                    gridControlBetalingen.RefreshDataSource()
                    ' OK is hidden after a removal, so the dialog can then only be left through
                    ' Cancel.
                    Me.btnOk.Visible = False
                End If
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub


#End Region

    Private Sub GridViewBetalingen_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridViewBetalingen.CustomColumnDisplayText
        If e.Column.FieldName = "Via" Then
            ' Ids zero or higher resolve to a method name, which is empty when the lookup returns
            ' Nothing; a negative id such as -1 shows "Import boekhouding".
            If e.Value >= 0 Then
                e.DisplayText = BetaalwijzeLijstController.InstanceGet().GetById(e.Value)?.Naam
            Else
                e.DisplayText = "Import boekhouding"
            End If
        End If
    End Sub

    Private Sub GridViewBetalingen_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewBetalingen.DataSourceChanged
        ' Runs on every rebind and makes all columns read-only, showing only Datum, Bedrag, Via
        ' and Referentie in that order and hiding the rest.
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridViewBetalingen.Columns
            With col
                .OptionsColumn.AllowEdit = False

                Select Case col.FieldName
                    Case "Datum"
                        .VisibleIndex = 0
                        ' Widths go through PixelsToScreen so the fixed column sizes scale with
                        ' the display.
                        .Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(70)
                        .OptionsColumn.FixedWidth = True
                        .Caption = My.Resources.UIStrings.Betaaldatum
                    Case "Bedrag"
                        .VisibleIndex = 1
                        .OptionsColumn.FixedWidth = True
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(90)
                        .Caption = My.Resources.UIStrings.Bedrag
                    Case "Via"
                        .VisibleIndex = 2
                        .OptionsColumn.FixedWidth = True
                        .Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)
                        .Caption = My.Resources.UIStrings.Betaalwijze
                    Case "Referentie"
                        .VisibleIndex = 3
                        .Caption = My.Resources.UIStrings.Referentie
                    Case Else
                        .Visible = False
                End Select
            End With
        Next
    End Sub
End Class
