' Edits or adds one payment line of a reservation held by a ReserveringBeheerController, or hands
' its amount to an online card charge, a payment terminal or a refund form. The constructor loads
' the payment at the given index, or prefills a new one for index -1. It fills the method combo
' with only the methods the user may use, and it locks the fields of invoice-settled, imported or
' online-provider payments. When adding, the caller calls Create so a placeholder line sits at the
' end of the list; cancel, charge and refund remove it again, while OK writes the fields into it
' through WijzigBetaling. Option Compare Text makes the string comparisons here case-insensitive,
' so a language code "NL" matches "nl".
Option Compare Text
Imports Garrofen.Business.Controllers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

Public Class frmBetaling
  ''' <summary>
  ''' Controller passed in by the caller; every change to the reservation's payment list goes
  ''' through it, so the caller sees the same reservation afterwards.
  ''' </summary>
  Private varController As ReserveringBeheerController
  ''' <summary>
  ''' Index into controller.Reservering.Betaling of the payment being edited; -1 for a new payment
  ''' until Create points it at the last entry.
  ''' </summary>
  Private varBetaalIndex As Integer
  ''' <summary>
  ''' True only while a placeholder added by Create is still in the list, so cancel, charge and
  ''' refund know to remove the last entry.
  ''' </summary>
  Private varIsCreated As Boolean = False
  ''' <summary>
  ''' Journal entry id of the loaded payment, handed back unchanged to WijzigBetaling on OK; stays
  ''' Nothing for a new payment.
  ''' </summary>
  Private _journaalpostId As Integer?

  ''' <summary>
  ''' Message for the caller after a virtual-card charge was started; only the charge handler sets
  ''' it.
  ''' </summary>
  Public Property CreditCardResultMessage As String
  ''' <summary>
  ''' Provider result of a tokenized-card start, set together with CreditCardResultMessage when that
  ''' start is pending or successful.
  ''' </summary>
  Public Property PaymentResult As Garrofen.Business.Interfaces.PaymentResult

  ''' <summary>
  ''' Selects the combo item whose ID equals via. A method the user may not use was never added to
  ''' the combo, so item is Nothing; the method's name is then shown as plain text and OK is
  ''' disabled. If the lookup by id throws, a not-found text is shown instead. For example, via = 3
  ''' with method 3 filtered out gives an empty selection, the name of method 3 and a disabled OK.
  ''' </summary>
  Public Sub SetBetaalwijze(via As Integer)
    Try
      Dim item = (From i In cmbBetaalwijze.Properties.Items Where CType(i, Betaalwijze).ID = via).FirstOrDefault
      Me.cmbBetaalwijze.EditValue = item

      If item Is Nothing Then
        btnOk.Enabled = False
        Me.cmbBetaalwijze.Text = BetaalwijzeLijstController.InstanceGet.GetById(via).Naam
      Else
        btnOk.Enabled = True
      End If
    Catch ex As Exception
      btnOk.Enabled = False
      Me.cmbBetaalwijze.Text = "Betaalwijze met id " & via.ToString & " niet gevonden"
    End Try
  End Sub
  ''' <summary>
  ''' For index -1 with bedrag 0 the outstanding amount is prefilled, any other bedrag is used as
  ''' given, and the date is today. For an existing index, amount, reference, date and journal entry
  ''' come from that payment. A missing permission returns early, before the labels and buttons
  ''' below are set up.
  ''' </summary>
  Public Sub New(controller As ReserveringBeheerController, index As Integer, Optional bedrag As Decimal = 0D)
    InitializeComponent()
    varController = controller
    varBetaalIndex = index

    txtTotaal.EditValue = controller.Reservering.TotaalInclusiefBtw
    txtBetaald.EditValue = controller.Reservering.Betaald
    txtNogBetalen.EditValue = controller.Reservering.Openstaand
    IsVirtualCreditcard.Visible = False

    ' The combo must be filled before SetBetaalwijze runs, because that method searches the combo
    ' items.
    FillBetaalwijzeCombo()
    ' ID of the method configured for online payments, or Nothing; payments made with it are
    ' locked below.
    Dim creditcardPaymentProvider = InstellingenBeheerController.InstanceGet.GetObservableObject.OnlineBetalenBetaalwijze
    If index = -1 Then
      If bedrag = 0 Then
        txtBedrag.EditValue = controller.Reservering.Openstaand
      Else
        txtBedrag.EditValue = bedrag
      End If

      txtBetaaldatum.DateTime = Now.Date()

      ' Without the new-payment right the user is only warned, and the constructor stops here.
      If Not GebruikerBeheerController.ActieToegestaanV2("_Payments_NewEdit") Then
        XtraMessageBox.Show(Me, "Niet toegestaan om een nieuwe betaling aan te maken.", "Niet toegestaan", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If
    Else
      Dim betaling = controller.Reservering.Betaling(index)
      txtBedrag.EditValue = betaling.Bedrag
      txtReferentie.EditValue = controller.Reservering.Betaling(index).Referentie
      txtBetaaldatum.EditValue = controller.Reservering.Betaling(index).Datum
      _journaalpostId = controller.Reservering.Betaling(index).Journaalpost

      ' Edit rights are per method id, e.g. a payment with Via 2 needs "_Payments_Edit2"; without
      ' it OK is disabled and the remaining setup is skipped.
      If Not GebruikerBeheerController.ActieToegestaanV2($"_Payments_Edit{betaling.Via}") Then
        btnOk.Enabled = False
        Return
      End If

      ' Method 3 shows an invoice number, taken from BetaaldViaReservering when it is set and
      ' non-zero, otherwise from BetalingVanReservering; amount, date and method become read-only.
      If controller.Reservering.Betaling(index).Via = 3 Then
        SetBetaalwijze(3)

        If betaling.BetaaldViaReservering.GetValueOrDefault <> 0 Then
          txtFactuurnummer.EditValue = ReserveringLijstController.FetchByID(betaling.BetaaldViaReservering.Value).Factuurnummer
        Else
          txtFactuurnummer.EditValue = ReserveringLijstController.FetchByID(betaling.BetalingVanReservering).Factuurnummer
        End If

        txtBedrag.Properties.ReadOnly = True
        txtBetaaldatum.Properties.ReadOnly = True
        cmbBetaalwijze.Properties.ReadOnly = True
      ElseIf controller.Reservering.Betaling(index).Journaalpost.HasValue And controller.Reservering.Betaling(index).Via < 0 Then
        Me.cmbBetaalwijze.Text = My.Resources.UIStrings.ImportUitSnelStart
        txtBedrag.Properties.ReadOnly = True
        txtBetaaldatum.Properties.ReadOnly = True
        cmbBetaalwijze.Properties.ReadOnly = True
      ElseIf creditcardPaymentProvider.HasValue AndAlso controller.Reservering.Betaling(index).Via = creditcardPaymentProvider.Value Then
        SetBetaalwijze(controller.Reservering.Betaling(index).Via)
        txtBedrag.Properties.ReadOnly = True
        txtBetaaldatum.Properties.ReadOnly = True
        cmbBetaalwijze.Properties.ReadOnly = True
      Else
        SetBetaalwijze(controller.Reservering.Betaling(index).Via)
      End If
    End If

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

    btnSendToTerminal.Visible = False

    ' Refund is offered instead of a new charge once any online payment status of the reservation
    ' succeeded, unless the provider setting is 0 or 3.
    Dim isSuccesful = varController.Reservering.PaymentStatusses.Any(Function(p) p.Success) AndAlso
      InstellingenBeheerController.InstanceGet.GetObservableObject.OnlineBetalenProvider.GetValueOrDefault <> 3 AndAlso
      InstellingenBeheerController.InstanceGet.GetObservableObject.OnlineBetalenProvider.GetValueOrDefault <> 0

    ChargeCreditcardButton.Visible = Not isSuccesful
    ' Refund also needs both the name-based and the V2 refund permission.
    btnRefund.Visible = isSuccesful AndAlso GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Betalingen.Refund") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Payments_Refund")
  End Sub

  ''' <summary>
  ''' A method is listed only when the user has both the name-based right
  ''' Planbord.Reserveringen.Betalingen.{Naam} and the V2 right _Payments_NewEdit{ID}; selecting
  ''' index 0 makes the first allowed method the default.
  ''' </summary>
  Private Sub FillBetaalwijzeCombo()
    'Beschikbare betaalwijzen tonen.
    Dim betaalwijze = BetaalwijzeLijstController.InstanceGet.FetchAll
    For Each item In betaalwijze
      If GebruikerBeheerController.ActieToegestaan($"Planbord.Reserveringen.Betalingen.{item.Naam}") AndAlso GebruikerBeheerController.ActieToegestaanV2($"_Payments_NewEdit{item.ID}") Then
        cmbBetaalwijze.Properties.Items.Add(item)
      End If
    Next
    cmbBetaalwijze.SelectedIndex = 0
  End Sub

  ''' <summary>
  ''' Appends an empty payment and points this form at it, so OK updates that new last entry.
  ''' Without this call varBetaalIndex stays -1 and OK has no payment to update.
  ''' </summary>
  Public Sub Create()
    varController.AddBetaling()
    varBetaalIndex = varController.Reservering.Betaling.Count - 1
    varIsCreated = True
  End Sub

  Private Sub frmBetaling_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
  End Sub

  ''' <summary>
  ''' Removing the last entry assumes the placeholder from Create is still the last payment.
  ''' </summary>
  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    If varIsCreated Then
      varController.RemoveBetaling(varController.Reservering.Betaling.Count - 1)
    End If
    Me.Close()
  End Sub

  ''' <summary>
  ''' Checks, in order: a reference when the method requires one, then the create right for an
  ''' unsaved payment (ID 0) or the edit right for a saved one, both for the selected method. It
  ''' then writes date, method id, journal entry, amount and reference into the payment at
  ''' varBetaalIndex. A failed check returns and keeps the form open; an exception is shown, and the
  ''' form still closes.
  ''' </summary>
  Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
    Try
      If CType(cmbBetaalwijze.EditValue, Betaalwijze).ReferenceRequired AndAlso String.IsNullOrWhiteSpace(txtReferentie.Text) Then
        XtraMessageBox.Show(Me, "Vul een referentie in.", "Referentie ontbreekt", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If

      If varController.Reservering.Betaling(varBetaalIndex).ID = 0 AndAlso Not GebruikerBeheerController.ActieToegestaanV2($"_Payments_NewEdit{CType(cmbBetaalwijze.EditValue, Betaalwijze).ID}") Then
        XtraMessageBox.Show(Me, "Niet toegestaan om een nieuwe betaling aan te maken voor deze betaalwijze.", "Niet toegestaan", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If

      If varController.Reservering.Betaling(varBetaalIndex).ID <> 0 AndAlso Not GebruikerBeheerController.ActieToegestaanV2($"_Payments_Edit{CType(cmbBetaalwijze.EditValue, Betaalwijze).ID}") Then
        XtraMessageBox.Show(Me, "Niet toegestaan om deze betaling te wijzigen.", "Niet toegestaan", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If

      If TypeOf cmbBetaalwijze.EditValue Is Garrofen.Data.Models.Betaalwijze Then
        varController.WijzigBetaling(varBetaalIndex, Me.txtBetaaldatum.DateTime, DirectCast(cmbBetaalwijze.EditValue, Betaalwijze).ID,
        _journaalpostId, CDec(txtBedrag.EditValue), txtReferentie.Text)
      End If
    Catch ex As Exception
      XtraMessageBox.Show(Me, ex.Message, "Fout bij opslaan", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
    Me.Close()
  End Sub

  ''' <summary>
  ''' Combo items are Betaalwijze objects and are shown by Naam; plain text such as the import label
  ''' or a not-found message is shown as it is.
  ''' </summary>
  Private Sub cmbBetaalwijze_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles cmbBetaalwijze.CustomDisplayText
    If e.Value IsNot Nothing AndAlso TypeOf e.Value Is Betaalwijze Then
      e.DisplayText = CType(e.Value, Betaalwijze).Naam
    Else
      e.DisplayText = CStr(e.Value)
    End If
  End Sub

  ''' <summary>
  ''' Resets the reference label and virtual-card box, then sets the buttons for the chosen method.
  ''' A provider method switches the form to charge mode: it hides method, date and OK, and prefills
  ''' the reference with the reservation caption as a description. A terminal method shows only the
  ''' terminal button. The configured online method shows refund under the same rule as the
  ''' constructor.
  ''' </summary>
  Private Sub cmbBetaalwijze_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBetaalwijze.SelectedIndexChanged
    LabelControl4.Text = My.Resources.UIStrings.Referentie
    IsVirtualCreditcard.Visible = False

    Dim instelling = InstellingenBeheerController.InstanceGet.GetObservableObject
    Dim creditcardpaymentProvider = instelling.OnlineBetalenBetaalwijze

    If TypeOf cmbBetaalwijze.EditValue Is Garrofen.Data.Models.Betaalwijze Then
      Dim SelectedBetaalwijze = CType(cmbBetaalwijze.EditValue, Garrofen.Data.Models.Betaalwijze)

      If SelectedBetaalwijze.UseForPaymentProvider Then
        ChargeCreditcardButton.Visible = True
        ChargeCreditcardButton.Text = ResourceStrings.TryToChargeTheCreditcard
        IsVirtualCreditcard.Visible = True
        Me.IsVirtualCreditcard.Checked = Me.varController.Reservering.CreditCardIsBusinessToBusiness
        txtReferentie.Text = varController.Reservering.ToCaption
        LabelControl4.Text = ResourceStrings.Description
        ' With the combo hidden, the user cannot pick another method in this form.
        cmbBetaalwijze.Visible = False
        LabelControl3.Visible = False
        txtBetaaldatum.Visible = False
        LabelControl1.Visible = False
        btnOk.Visible = False
        btnSendToTerminal.Visible = False
        Me.btnRefund.Visible = False
      ElseIf SelectedBetaalwijze.UseForPaymentTerminal Then
        btnSendToTerminal.Visible = True
        btnOk.Visible = False
        ChargeCreditcardButton.Visible = False
        Me.btnRefund.Visible = False
      ElseIf SelectedBetaalwijze.ID = creditcardpaymentProvider Then
        btnSendToTerminal.Visible = False
        ChargeCreditcardButton.Visible = False
        btnRefund.Visible = varController.Reservering.PaymentStatusses.Any(Function(p) p.Success) AndAlso instelling.OnlineBetalenProvider.GetValueOrDefault <> 3 AndAlso
          instelling.OnlineBetalenProvider.GetValueOrDefault <> 0
      Else
        ChargeCreditcardButton.Visible = False
        btnSendToTerminal.Visible = False
      End If
    Else
      ChargeCreditcardButton.Visible = False
      btnSendToTerminal.Visible = False
      Me.btnRefund.Visible = False
    End If


    ' Only method 3 shows the invoice number field and its label.
    If cmbBetaalwijze.EditValue IsNot Nothing AndAlso TypeOf cmbBetaalwijze.EditValue Is Garrofen.Data.Models.Betaalwijze AndAlso CType(cmbBetaalwijze.EditValue, Garrofen.Data.Models.Betaalwijze).ID = 3 Then
      txtFactuurnummer.Visible = True
      lblFactnummer.Visible = True
    Else
      txtFactuurnummer.Visible = False
      lblFactnummer.Visible = False
    End If
  End Sub

  ''' <summary>
  ''' Drops the Create placeholder first, since a charge adds its own payment once it completes.
  ''' With the virtual-card box checked, the stored tokenized card is charged directly. Otherwise a
  ''' start is recorded that waits for the customer to confirm the card through a link. Both paths
  ''' need the online account name, which is part of every URL built here.
  ''' </summary>
  Private Sub ChargeCreditcardButton_Click(sender As Object, e As EventArgs) Handles ChargeCreditcardButton.Click
    If varIsCreated Then
      varController.RemoveBetaling(varController.Reservering.Betaling.Count - 1)
      varIsCreated = False
    End If

    If CDec(txtBedrag.EditValue) <= 0D Then
      XtraMessageBox.Show(Me, "You can only charge a positive amount")
      Return
    End If

    Dim _ccv = New CcvPaymentProvider
    Dim _AccountName = OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Gebruikersnaam

    Dim taal = varController.GetTaal

    Dim languageCode = GetTaalCode(taal)

    If (Not _AccountName.IsNullOrEmptyOrWhiteSpace()) Then
      If IsVirtualCreditcard.Checked Then
        Dim instelling = InstellingenBeheerController.InstanceGet.GetObservableObject()
        Dim _NotificationUrl As String = $"https://reservations.example/api/CompletePayment/{_AccountName}/CcvCreditCardConfirmation"
        Dim _ReturnUrl As String = $"https://web.reservations.example/{_AccountName}/{languageCode}/CompletePayment/{varController.Reservering.OnlineCheckinId}"

        ' The start is recorded on the reservation before its outcome is checked, so failed starts
        ' are stored as well.
        Dim paymentStart = _ccv.StartPaymentWithTokenizedCreditCard(instelling.CcvApiKey, varController.Reservering.CreditCardAuthorizationKey, CDec(txtBedrag.EditValue), txtReferentie.Text, _ReturnUrl, _NotificationUrl, GetCcvLanguage(taal), True)
        varController.AddVirtualCreditCardStartPayment(paymentStart, varController.Reservering.ID, _NotificationUrl, _ReturnUrl, varController.Reservering.CreditCardAuthorizationKey)
        ' And binds tighter than OrElse, so this reads as (Pending with no payment URL) or
        ' Success. The charge then needs no customer action, and the form closes with Cancel while
        ' the caller shows the message.
        If paymentStart.Pending And paymentStart.PaymentUrl.IsNullOrEmptyOrWhiteSpace() OrElse paymentStart.Success Then
          CreditCardResultMessage = $"The payment has been started. As soon as the creditcard is successfully charged for {CDec(txtBedrag.EditValue).ToString("C")}, a payment will automatically be added to the reservation.{Environment.NewLine}{Environment.NewLine}Keep this screen open to see the result in this window."
          PaymentResult = paymentStart
          DialogResult = DialogResult.Cancel
          Close()
        ElseIf paymentStart.Pending And Not paymentStart.PaymentUrl.IsNullOrEmptyOrWhiteSpace() Then
          CreditCardResultMessage = $"A creditcard confirmation was received for this virtual creditcard. This is an unexpected scenario. Please contact support and report payment ID {paymentStart.PaymentID}"
          PaymentResult = paymentStart
          DialogResult = DialogResult.Cancel
          Close()
        Else
          CreditCardResultMessage = ""
          ' Setting DialogResult on a form shown with ShowDialog closes it after the handler, so
          ' the error box is the last step.
          DialogResult = DialogResult.Cancel
          XtraMessageBox.Show(Me, paymentStart.PaymentError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
      Else
        ' A new GUID identifies the pending confirmation; it is stored with the start and forms
        ' the last segment of the return URL.
        Dim uniqueId = Guid.NewGuid
        Dim _ReturnUrl As String = $"https://web.reservations.example/{_AccountName}/{languageCode}/ConfirmCreditCard/{uniqueId.ToString}"
        varController.AddNormalCreditCardStartPayment(uniqueId.ToString, varController.Reservering.ID, CDec(txtBedrag.EditValue), varController.Reservering.CreditCardAuthorizationKey, _ReturnUrl)
        Me.DialogResult = DialogResult.Cancel
        XtraMessageBox.Show(Me, $"The payment has been started, but can not be finished until the customer has confirmed the creditcard transaction.{Environment.NewLine}After this confirmation, the creditcard will be charged for {CDec(txtBedrag.EditValue).ToString("C")} and a payment will automatically be added to the reservation.{Environment.NewLine}{Environment.NewLine}Please send the customer an e-mail with this request, including the <<SecureUrl3D>> field which contains a link to the confirmation page.")
      End If
    Else
      Me.DialogResult = DialogResult.Cancel
      XtraMessageBox.Show(Me, "The setting for Account name is empty")
    End If
  End Sub

  ''' <summary>
  ''' Maps the language code to the provider's language value; every other code, "en" included,
  ''' falls to English.
  ''' </summary>
  Private Function GetCcvLanguage(taal As Garrofen.Data.Models.Taal) As CcvLanguage
    Select Case taal.Code
      Case "nl"
        Return CcvLanguage.Dutch
      Case "de"
        Return CcvLanguage.German
      Case "fr"
        Return CcvLanguage.French
      Case Else
        Return CcvLanguage.English
    End Select
  End Function

  ''' <summary>
  ''' Keeps nl, en or de and falls back to nl. For example, "fr" gives "nl" for the web URLs while
  ''' GetCcvLanguage still gives French to the provider.
  ''' </summary>
  Private Function GetTaalCode(taal As Garrofen.Data.Models.Taal) As String
    If taal.Code = "nl" Or taal.Code = "en" Or taal.Code = "de" Then
      Return taal.Code
    End If

    Return "nl"
  End Function

  ''' <summary>
  ''' Starts a payment on the terminal whose address and ids are stored on the selected method. The
  ''' UTC tick count serves as a per-start token and, with the check-in id and method id, forms both
  ''' the notification and the return URL.
  ''' </summary>
  Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles btnSendToTerminal.Click
    Dim _ccv = New CcvPaymentProvider
    Dim _AccountName = OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Gebruikersnaam

    If (_AccountName.IsNullOrEmptyOrWhiteSpace()) Then
      Me.DialogResult = DialogResult.Cancel
      XtraMessageBox.Show(Me, "The setting for Account name is empty")
      Return
    End If

    Dim instelling = InstellingenBeheerController.InstanceGet.GetObservableObject
    Dim taal = varController.GetTaal
    Dim languageCode = GetTaalCode(taal)

    Dim uniek = DateTime.UtcNow.Ticks.ToString()
    Dim selectedBetaalwijze As Garrofen.Data.Models.Betaalwijze = CType(cmbBetaalwijze.EditValue, Betaalwijze)

    Dim _NotificationUrl As String = $"https://web.reservations.example/{_AccountName}/{languageCode}/CCVTerminalHandler/{varController.Reservering.OnlineCheckinId}/{uniek}/{selectedBetaalwijze.ID}/"
    Dim _ReturnUrl As String = $"https://web.reservations.example/{_AccountName}/{languageCode}/CCVTerminalHandler/{varController.Reservering.OnlineCheckinId}/{uniek}/{selectedBetaalwijze.ID}/"

    Dim paymentStart = _ccv.StartPaymentWithTerminal(instelling.CcvApiKey, CDec(txtBedrag.EditValue), _ReturnUrl, _NotificationUrl,
                                                     selectedBetaalwijze.TerminalIp, selectedBetaalwijze.TerminalPort,
                                                     selectedBetaalwijze.TerminalId, selectedBetaalwijze.TerminalManagementSystemId, GetCcvLanguage(taal))

    ' An empty PaymentError means the start succeeded. The payment at varBetaalIndex is removed,
    ' the terminal start is recorded, and the terminal dialog runs modally. The reservation is
    ' then reloaded by its ID before this form closes.
    If String.IsNullOrWhiteSpace(paymentStart.PaymentError) Then
      varController.RemoveBetaling(varBetaalIndex)
      varController.AddTerminalStartPayment(paymentStart, varController.Reservering.ID, _NotificationUrl, _ReturnUrl, uniek)

      Using frm As New frmCcvTerminal(paymentStart.PaymentID, paymentStart.PaymentUrl, _ReturnUrl)
        frm.StartPosition = FormStartPosition.CenterParent
        frm.TopMost = True
        frm.ShowDialog(Me)
      End Using

      varController.Read(varController.Reservering.ID)
      Me.Close()

    Else
      Me.DialogResult = DialogResult.Cancel
      XtraMessageBox.Show(Me, "Terminal kon niet gestart worden. Controleer de instellingen of probeer het later opnieuw.", "Error")
      Return
    End If
  End Sub

  ''' <summary>
  ''' Checks the name-based refund right again at click time, then passes the controller and current
  ''' reference to frmRefund and closes this form once that dialog returns.
  ''' </summary>
  Private Sub btnRefund_Click(sender As Object, e As EventArgs) Handles btnRefund.Click
    If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Betalingen.Refund") Then
      XtraMessageBox.Show(Me, "Action not allowed", "Garrofen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return
    End If
    ' The refund adds its own payment and frmRefund saves the reservation, so the placeholder from
    ' Create is dropped first, as on cancel.
    If varIsCreated Then
      varController.RemoveBetaling(varController.Reservering.Betaling.Count - 1)
      varIsCreated = False
    End If

    Dim frmRefund = New frmRefund(Me.varController, Me.txtReferentie.Text)
    frmRefund.StartPosition = FormStartPosition.CenterParent
    frmRefund.ShowDialog(Me)
    Me.Close()
  End Sub

  Private Sub LabelControl7_Click(sender As Object, e As EventArgs) Handles LabelControl7.Click

  End Sub

  Private Sub LabelControl6_Click(sender As Object, e As EventArgs) Handles LabelControl6.Click

  End Sub
End Class
