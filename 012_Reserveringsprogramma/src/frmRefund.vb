' Builds a refund dialog for one reservation. The constructor lists the reservation's successful
' payments, preselects the one named by the start id, and uses the online-payment settings to
' create a payment provider. Choosing a payment proposes an amount, and the configured payment
' method decides whether OK stays enabled. On OK the provider starts the refund. Unless the result
' carries an error, it is recorded on the reservation controller and then reported as pending, or,
' when successful, completed through the reservation controller, after which the reservation is
' reread. Option Compare Text makes the = string tests below case-insensitive, so a language code
' of "NL" still counts as "nl".
Option Compare Text

Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Reserveringsprogramma.Controllers
Imports DevExpress.XtraEditors
Imports Unity

Public Class frmRefund
    Private _controller As ReserveringBeheerController
    Private _reservationController As IReservationController
    Private _provider As IPaymentProvider
    Private _instelling As Instelling
    Public Sub New(controller As ReserveringBeheerController, startrefundId As String)
        InitializeComponent()
        ' OK starts disabled and is enabled once a payment is selected, unless the payment method
        ' lookup then fails.
        btnOk.Enabled = False
        _controller = controller
        Dim selectIndex = 0

        ' Only successful payments can be refunded. The start id is matched by substring, so when
        ' several payment ids occur in it the last one listed wins, and with no match the first
        ' item stays selected.
        For Each paymentstatus In _controller.Reservering.PaymentStatusses.Where(Function(p) p.Success)
            cmbPaymentToRefund.Properties.Items.Add(paymentstatus)
            If startrefundId.Contains(paymentstatus.PaymentId) Then selectIndex = cmbPaymentToRefund.Properties.Items.IndexOf(paymentstatus)
        Next

        ' Setting the index raises SelectedIndexChanged, which fills in the amount and enables OK.
        cmbPaymentToRefund.SelectedIndex = selectIndex
        txtBetaaldatum.EditValue = DateTime.Now
        _instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()

        If Not _instelling.OnlineBetalenProvider.HasValue Then
            XtraMessageBox.Show(Me, $"No paymentprovider set for online payments!", "no paymentprovider set", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End If

        _provider = Garrofen.Shared.Container.RootContainer.Resolve(Of ICreatePaymentProvider).Create(_instelling.OnlineBetalenProvider)
        _reservationController = Garrofen.Shared.Container.RootContainer.Resolve(Of IReservationController)
        txtReferentie.Text = $"Refund {controller.Reservering.Factuurnummer.GetValueOrDefault(controller.Reservering.Reserveringnummer)}"

        If Not _instelling.OnlineBetalenBetaalwijze.HasValue Then
            XtraMessageBox.Show(Me, $"No paymentmethod set for online payments!", "no paymentmethod set", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End If

        ' This runs after the selection, so a payment method that cannot be found disables OK
        ' again even though a payment was selected.
        SetBetaalwijze(_instelling.OnlineBetalenBetaalwijze.Value)
    End Sub

    Private Sub cmbPaymentToRefund_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPaymentToRefund.SelectedIndexChanged
        Try
            Dim selectedPayment As ReserveringPaymentStatus = CType(cmbPaymentToRefund.SelectedItem, ReserveringPaymentStatus)
            ' Proposes the smaller of the payment amount and the absolute open balance: a 50.00
            ' payment with -20.00 outstanding proposes 20.00. A missing amount counts as 0.
            txtBedrag.EditValue = Math.Min(selectedPayment.Amount.GetValueOrDefault, Math.Abs(_controller.Reservering.Openstaand))
            btnOk.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetBetaalwijze(via As Integer)
        Try
            btnOk.Enabled = True
            ' A failing lookup lands in the catch, which disables OK and shows the missing id in
            ' place of a name.
            cmbBetaalwijze.Text = BetaalwijzeLijstController.InstanceGet().GetById(via).Naam
        Catch ex As Exception
            btnOk.Enabled = False
            cmbBetaalwijze.Text = $"Betaalwijze met id {via} niet gevonden"
        End Try
    End Sub

    Private Function GetTaalCode(taal As Taal) As String
        ' Any language other than nl, en or de falls back to nl.
        Return If(taal.Code = "nl" Or taal.Code = "en" Or taal.Code = "de", taal.Code, "nl")
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Async Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            If txtReferentie.Text.Trim = "" Then
                XtraMessageBox.Show(Me, $"Reference is required", "Reference required", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim selectedRefund = CType(cmbPaymentToRefund.SelectedItem, ReserveringPaymentStatus)

            Dim apiKey As String

            ' The provider setting decides which stored credential is passed to the provider as
            ' the API key.
            If _instelling.OnlineBetalenProvider = 4 Then
                apiKey = _instelling.CcvApiKey
            ElseIf _instelling.OnlineBetalenProvider = 1 Then
                apiKey = _instelling.OnlinebetalenLogin
            Else
                XtraMessageBox.Show(Me, "Paymentprovider not implemented", "Error on refund", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Dim clientID As String = OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Gebruikersnaam
            ' UTC ticks give each refund attempt its own order id.
            Dim orderid = DateTime.UtcNow.Ticks.ToString
            Dim locale As Taal = _controller.GetTaal()
            Dim language As String = GetTaalCode(locale)
            Dim redirectUrl = $"https://reservations.example/api/CompletePayment/{clientID}/"
            ' The amount is sent in cents, so 12.34 becomes 1234, and CInt rounds any fraction of
            ' a cent to the nearest even value.
            Dim result As PaymentResult = Await _provider.StartRefund(apiKey, selectedRefund.PaymentId, CInt(CDec(txtBedrag.EditValue) * 100D), txtReferentie.Text, redirectUrl, "EUR")

            If result.PaymentError <> "" Then
                XtraMessageBox.Show(Me, $"Error initializing refund: {result.PaymentError}", "Error on refund", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The start of the refund is stored before its outcome is checked, so pending refunds
            ' are recorded as well.
            _controller.AddStartRefund(result, _controller.Reservering.ID, orderid, redirectUrl)

            If result.Pending Then
                XtraMessageBox.Show(Me, $"Refund requested, this may take a while.{Environment.NewLine}{Environment.NewLine}Refund payment will automaticly be added later.", "Error on refund", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf result.Success Then
                ' The second argument is True only when the provider setting is 4.
                Await _reservationController.CompletePayment(result.PaymentID, _instelling.OnlineBetalenProvider = 4, False)
                XtraMessageBox.Show(Me, $"Refund succesfully completed", "Refund completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Rereads the reservation so its data includes the completed refund.
                _controller.Read(_controller.Reservering.ID)
            End If

            Close()
        Catch ex As Exception
            ' Any failure is shown to the user and sent to RayGun, and the dialog stays open.
            XtraMessageBox.Show(Me, ex.Message)
            RayGun.SendException(ex)
        End Try
    End Sub
End Class
