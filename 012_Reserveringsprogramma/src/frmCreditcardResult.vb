' Shows a credit card payment message in a dialog and polls the database every five seconds for
' that payment's final status, matched on its payment id. The message constructor starts the
' timer, and each tick reads the status row. Once the payment is no longer pending, the tick stops
' the timer, shows success or the error text and hides the progress bar. The OK button stops
' polling and closes the dialog with OK.
Option Compare Text

Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data
Imports DevExpress.Utils

Public Class frmCreditcardResult
    Private WithEvents _Timer As New Timer
    ''' <summary>
    ''' The parameterless constructor leaves this Nothing and never starts the timer, so polling
    ''' only happens after the message constructor.
    ''' </summary>
    Private ReadOnly _paymentresult As Garrofen.Business.Interfaces.PaymentResult

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Me.IconOptions.Image = My.Resources.Resources.creditcards

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Sub New(ByVal paymentmessage As String, ByVal paymentresult As PaymentResult)

        ' This call is required by the designer.
        InitializeComponent()
        ' The first poll comes 5000 ms after construction and repeats until a final status arrives
        ' or OK is pressed.
        _Timer.Interval = 5000
        _Timer.Start()

        ' Add any initialization after the InitializeComponent() call.
        Me.IconOptions.Image = My.Resources.Resources.creditcards
        Me.lblMessage.Text = paymentmessage
        ' The progress bar is hidden only for a failed result that carries a payment URL.
        If paymentresult.Success = False Then
            If Not paymentresult.PaymentUrl.IsNullOrEmptyOrWhiteSpace Then
                MarqueeProgressBarControl1.Visible = False
            End If
        End If
        _paymentresult = paymentresult
    End Sub
    Private Sub lnk3DSecure_HyperlinkClick(sender As Object, e As HyperlinkClickEventArgs)
        Try
            ' UseShellExecute opens the URL with the system's default handler, and any launch
            ' failure is ignored.
            Process.Start(New ProcessStartInfo(_paymentresult.PaymentUrl) With {.UseShellExecute = True})
        Catch ex As Exception
            ' ignore
        End Try
    End Sub

    Private Sub LoadCCvPayment()
        Using dbcontext As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            Me.SuspendLayout()
            ' FirstOrDefault returns Nothing when no row exists yet for this id, and that case
            ' just waits for the next tick.
            Dim temp = dbcontext.ReserveringPaymentStatus.IncludeOptimized(Function(p) p.ReserveringPaymentStatusTerminal).Where(Function(p) p.PaymentId = Me._paymentresult.PaymentID).FirstOrDefault
            If temp IsNot Nothing AndAlso Not temp.Pending Then
                _Timer.Stop()
                If temp.Success Then
                    Me.lblResult.Text = "Payment succeeded"
                Else
                    Me.lblResult.Text = $"Payment failed: {temp.PaymentError}"
                End If
                Me.MarqueeProgressBarControl1.Visible = False
                Me.lblResult.Visible = True
                Me.ResumeLayout()

            End If
            Application.DoEvents()
        End Using

    End Sub

    Private Sub _Timer_Tick(sender As Object, e As EventArgs) Handles _Timer.Tick
        Try
            ' Errors from a poll are swallowed so the timer keeps retrying.
            LoadCCvPayment()
        Catch ex As Exception
            ' Ignore
        End Try
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        _Timer.Stop()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
