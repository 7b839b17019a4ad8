' A dialog for entering or editing one payment on a collective invoice held by a
' VerzamelfactuurController. The constructor shows the invoice totals and fills the payment-method
' combo with the methods the user may use. For index -1 it preloads defaults for a new payment;
' otherwise it copies an existing payment's fields and locks them for some payment kinds. For a
' new payment, Create must run before OK, so that varBetaalIndex points at a real entry, and
' Cancel removes that entry again. OK writes the fields back through WijzigBetaling.
Imports System.ComponentModel
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors

Public Class frmVerzamelFactuurBetaling

    Private varController As VerzamelfactuurController
    ''' <summary>
    ''' Position of the edited payment in controller.Factuur.Betaling; -1 until Create appends a new
    ''' entry.
    ''' </summary>
    Private varBetaalIndex As Integer
    ''' <summary>
    ''' Set only by Create, so Cancel removes a payment only if this dialog added it.
    ''' </summary>
    Private varIsCreated As Boolean = False
    ''' <summary>
    ''' Journaalpost of an existing payment, handed back unchanged on OK; stays Nothing for new
    ''' payments.
    ''' </summary>
    Private _journaalpostId As Integer?

    ''' <summary>
    ''' Selects the combo item whose ID equals via. If the user's permissions left that method out
    ''' of the combo, it shows the method's name and disables OK, because OK saves only when a
    ''' Betaalwijze object is selected.
    ''' </summary>
    Private Sub SetBetaalwijze(ByVal via As Integer)

        Try
            ' The cast holds because FillBetaalwijzeCombo adds only Betaalwijze items.
            Dim defaultItem = From i In cmbBetaalwijze.Properties.Items.Cast(Of Object)() Where (CType(i, Betaalwijze).ID = via) Select i
            Dim juisteBetaalwijze = defaultItem.FirstOrDefault
            cmbBetaalwijze.EditValue = juisteBetaalwijze
            If juisteBetaalwijze Is Nothing Then
                btnOk.Enabled = False
                cmbBetaalwijze.Text = BetaalwijzeLijstController.InstanceGet.GetById(via).Naam
            Else
                btnOk.Enabled = True
            End If
        Catch ex As Exception
            ' Any failure in the lookup also blocks saving and shows the id in the text.
            btnOk.Enabled = False
            cmbBetaalwijze.Text = String.Format("Betaalwijze met id {0} niet gevonden", via)
        End Try

    End Sub

    ''' <summary>
    ''' A bedrag of 0 means "use the outstanding amount": with Openstaand 150, bedrag 0 gives 150
    ''' and bedrag 40 gives 40.
    ''' </summary>
    Public Sub New(ByVal controller As VerzamelfactuurController, ByVal index As Integer, Optional ByVal bedrag As Decimal = 0D)

        ' Deze aanroep is vereist door de Windows Form-ontwerper.
        InitializeComponent()

        ' Voeg initialisaties toe na de aanroep InitializeComponent().
        varController = controller
        varBetaalIndex = index
        txtTotaal.EditValue = controller.Factuur.TotaalInclusiefBtw
        txtBetaald.EditValue = controller.Factuur.Betaald
        txtNogBetalen.EditValue = controller.Factuur.Openstaand

        ' Must run before SetBetaalwijze, which searches the combo items.
        FillBetaalwijzeCombo()
        If index = -1 Then
            ' nieuwe betaling
            txtBedrag.EditValue = If(bedrag = 0D, controller.Factuur.Openstaand, bedrag)
            txtBetaaldatum.DateTime = Now.Date
        Else
            ' bestaande betaling
            Dim betaling = controller.Factuur.Betaling(index)
            txtBedrag.EditValue = betaling.Bedrag
            txtReferentie.EditValue = controller.Factuur.Betaling(index).Referentie
            txtBetaaldatum.EditValue = controller.Factuur.Betaling(index).Datum
            _journaalpostId = controller.Factuur.Betaling(index).Journaalpost
            ' Via 3 takes the invoice number from the linked reservation, using
            ' BetaaldViaReservering when it is set and non-zero and BetalingVanReservering
            ' otherwise; amount, date and method are then locked.
            If controller.Factuur.Betaling(index).Via = 3 Then
                SetBetaalwijze(3)
                If betaling.BetaaldViaReservering.GetValueOrDefault <> 0 Then
                    Dim res = ReserveringLijstController.FetchByID(betaling.BetaaldViaReservering.Value)
                    txtFactuurnummer.EditValue = res.Factuurnummer
                Else
                    Dim res = ReserveringLijstController.FetchByID(betaling.BetalingVanReservering)
                    txtFactuurnummer.EditValue = res.Factuurnummer
                End If
                txtBedrag.Properties.ReadOnly = True
                txtBetaaldatum.Properties.ReadOnly = True
                cmbBetaalwijze.Properties.ReadOnly = True
            ElseIf (controller.Factuur.Betaling(index).Journaalpost.HasValue And controller.Factuur.Betaling(index).Via < 0) Then
                cmbBetaalwijze.Text = My.Resources.UIStrings.ImportUitSnelStart
                txtBedrag.Properties.ReadOnly = True
                txtBetaaldatum.Properties.ReadOnly = True
                cmbBetaalwijze.Properties.ReadOnly = True
            ElseIf controller.Factuur.Betaling(index).Via = 4 Then
                cmbBetaalwijze.Text = "Online"
                txtBedrag.Properties.ReadOnly = True
                txtBetaaldatum.Properties.ReadOnly = True
                cmbBetaalwijze.Properties.ReadOnly = True
            Else
                ' All other payments stay editable with their stored method preselected.
                SetBetaalwijze(controller.Factuur.Betaling(index).Via)
            End If
        End If

        ' set language strings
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
        LabelControl4.Text = My.Resources.UIStrings.Referentie
    End Sub

    Private Sub FillBetaalwijzeCombo()

        Dim lijst = BetaalwijzeLijstController.InstanceGet.FetchAll
        For Each item In lijst
            ' Only methods whose "Planbord.Reserveringen.Betalingen.<Naam>" action is allowed are
            ' offered.
            If GebruikerBeheerController.ActieToegestaan($"Planbord.Reserveringen.Betalingen.{item.Naam}") Then
                Me.cmbBetaalwijze.Properties.Items.Add(item)
            End If
        Next
        cmbBetaalwijze.SelectedIndex = 0

    End Sub

    Public Sub Create()
        varController.AddBetaling()
        ' AddBetaling appends, so the new payment is the last entry.
        varBetaalIndex = varController.Factuur.Betaling.Count - 1
        varIsCreated = True
    End Sub


    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        If varIsCreated Then
            ' Relies on the added payment still being the last entry.
            varController.RemoveBetaling(varController.Factuur.Betaling.Count - 1)
        End If
        Me.Close()

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        ' Plain text in the combo, set for locked or missing methods, is not a Betaalwijze, so
        ' nothing is saved in that case.
        If TypeOf cmbBetaalwijze.EditValue Is Betaalwijze Then
            varController.WijzigBetaling(
                varBetaalIndex,
                txtBetaaldatum.DateTime,
                (CType(cmbBetaalwijze.EditValue, Betaalwijze)).ID,
                _journaalpostId,
                CType(txtBedrag.EditValue, Decimal),
                txtReferentie.Text
                )
        End If
        Me.Close()

    End Sub

    Private Sub cmbBetaalwijze_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles cmbBetaalwijze.CustomDisplayText
        If e.Value IsNot Nothing AndAlso TypeOf e.Value Is Betaalwijze Then
            e.DisplayText = (CType(e.Value, Betaalwijze)).Naam
        Else
            ' Shows the plain text that the constructor put in the combo.
            e.DisplayText = CStr(e.Value)
        End If
    End Sub

    Private Sub cmbBetaalwijze_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBetaalwijze.SelectedIndexChanged
        ' The invoice-number field is shown only for method ID 3, the same case in which the
        ' constructor fills it.
        If cmbBetaalwijze.EditValue IsNot Nothing AndAlso TypeOf cmbBetaalwijze.EditValue Is Betaalwijze AndAlso CType(cmbBetaalwijze.EditValue, Betaalwijze).ID = 3 Then
            txtFactuurnummer.Visible = True
            lblFactnummer.Visible = True
        Else
            txtFactuurnummer.Visible = False
            lblFactnummer.Visible = False
        End If

    End Sub
End Class
