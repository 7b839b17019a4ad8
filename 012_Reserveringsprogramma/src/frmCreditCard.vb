' Lets the user store a credit card on the current reservation as a CCV token, remove a stored
' token, or start a charge against it. The constructor and BtnClear_Click switch between two
' modes. With no authorization key, the card-entry group is shown and btnClear saves. With a key,
' the authorization group is shown and btnClear deletes. Saving tokenizes the entered card, stores
' the token and masked number through the controller and updates the reservation. The charge
' button opens the payment form with the payment method flagged for the payment provider.
Option Compare Text

Imports Garrofen.Business.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.Gateways.Interfaces.ChannelManagers
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class frmCreditCard


    Private _ccv As New CcvPaymentProvider()
    Private ReadOnly _controller As ReserveringBeheerController
    ''' <summary>
    ''' Holds the ID of the first payment method with UseForPaymentProvider set, or Nothing if there
    ''' is none; btnCharge is shown only when this has a value, which btnCharge_Click relies on when
    ''' it reads Value.
    ''' </summary>
    Private betaalwijzeId As Integer?

    Public Sub New(controller As ReserveringBeheerController)
        ' Add the constructor code.
        _controller = controller
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent(), call.
        betaalwijzeId = (From b In BetaalwijzeLijstController.InstanceGet().FetchAll()
            Where b.UseForPaymentProvider Select CType(b.ID, Integer?)).FirstOrDefault()
        btnCancel.Text = ResourceStrings.Close
        LabelControl4.Text = My.Resources.UIStrings.Nummer
        LabelControl2.Text = My.Resources.UIStrings.Vervaldatum
        LabelControl3.Text = ResourceStrings.Month
        LabelControl1.Text = ResourceStrings.Year
        LabelControl5.Text = ResourceStrings.Name
        LabelControl7.Text = ResourceStrings.Description
        btnCharge.Text = ResourceStrings.StartCharge
        ' A non-blank authorization key means a card is already stored, so the form opens in
        ' delete/charge mode instead of entry mode.
        If Not String.IsNullOrWhiteSpace(controller.Reservering.CreditCardAuthorizationKey) Then
            gprAuthKey.Visible = True
            grpCC.Visible = False
            btnClear.Text = ResourceStrings.Delete
            btnCharge.Visible = betaalwijzeId.HasValue
            txtDescriptionAuth.Text = controller.Reservering.CreditCardName
        Else
            gprAuthKey.Visible = False
            grpCC.Visible = True
            btnClear.Text = ResourceStrings.Save
            btnCharge.Visible = False
            txtDescription.Text = $"Creditcard Garrofen reservation {controller.Reservering.Reserveringnummer}"
        End If
    End Sub

    Private Sub BtnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' The same key test decides whether this click deletes or saves; after deleting, the
        ' description is reset to the reservation caption rather than the constructor's default
        ' text.
        If Not String.IsNullOrWhiteSpace(_controller.Reservering.CreditCardAuthorizationKey) Then
            _controller.ClearCreditCard()
            gprAuthKey.Visible = False
            grpCC.Visible = True
            btnClear.Text = ResourceStrings.Save
            btnCharge.Visible = False
            txtDescription.Text = _controller.Reservering.ToCaption()
        Else
            ' The API key comes from the settings object, and the entered fields are passed as raw
            ' text; on failure only the provider's error message is shown and the form stays in
            ' entry mode.
            Dim result As TokenizedCreditCard = _ccv.TokenizeCreditCard(CType(InstellingenBeheerController.InstanceGet().GetObservableObject(), InstellingBase).CcvApiKey, txtDescription.Text, txtCardnumber.Text, txtExpYear.Text, txtExpMonth.Text, txtHoldername.Text, Nothing, Nothing, False)
            If result.Success Then
                _controller.SetCreditCard(result.Token, result.MaskedPan, Nothing, False)
                ' The reservation is updated through the controller straight after the token is
                ' set, then the form switches to delete/charge mode.
                _controller.Update(UpdateCheckAction.None, False, True, False)
                gprAuthKey.Visible = True
                grpCC.Visible = False
                btnClear.Text = ResourceStrings.Delete
                btnCharge.Visible = betaalwijzeId.HasValue
                txtDescriptionAuth.Text = _controller.Reservering.CreditCardName
            Else
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, result.ErrMessage)
            End If
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnCharge_Click(sender As Object, e As EventArgs) Handles btnCharge.Click
        Using frm As New frmBetaling(_controller, -1, 0D)
            frm.Create()
            frm.SetBetaalwijze(betaalwijzeId.Value)
            frm.StartPosition = FormStartPosition.CenterParent
            ' OK closes this form; otherwise a result dialog appears only when a payment result
            ' exists, and the reservation is re-read by its ID when that dialog returns OK;
            ' without a result the form stays open.
            If frm.ShowDialog(Me) = DialogResult.OK Then
                Close()
            ElseIf frm.PaymentResult IsNot Nothing Then
                Using frm2 As New frmCreditcardResult(frm.CreditCardResultMessage, frm.PaymentResult)
                    frm2.StartPosition = FormStartPosition.CenterParent
                    Dim dr = frm2.ShowDialog(Me)
                    If dr = DialogResult.OK Then
                        _controller.Read(_controller.Reservering.ID)
                    End If
                    Close()
                End Using
            End If
        End Using
    End Sub

    Private Sub txtExpMonth_MouseUp(sender As Object, e As EventArgs) Handles txtExpMonth.MouseUp
        Dim spinEdit As DevExpress.XtraEditors.SpinEdit = TryCast(sender, DevExpress.XtraEditors.SpinEdit)
        ' Selecting the whole "00" text on click lets the typed month replace it instead of being
        ' added to it.
        If spinEdit IsNot Nothing AndAlso spinEdit.Text = "00" Then
            spinEdit.SelectAll()
        End If
    End Sub

    Private Sub txtExpYear_MouseUp(sender As Object, e As EventArgs) Handles txtExpYear.MouseUp
        Dim spinEdit As DevExpress.XtraEditors.SpinEdit = TryCast(sender, DevExpress.XtraEditors.SpinEdit)
        ' Same as the month field: a click on "00" selects it so typing overwrites it.
        If spinEdit IsNot Nothing AndAlso spinEdit.Text = "00" Then
            spinEdit.SelectAll()
        End If
    End Sub

End Class
