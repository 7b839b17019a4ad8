' Lets the user charge stored business-to-business credit cards for a set of reservations and
' shows each charge's progress in a grid. The main constructor turns the passed reservation list
' into editable payment rows. The charge button starts one background task per selected grid row.
' Each task runs StartPayment, which starts a tokenized CCV payment, records it, and, if the
' payment is pending, polls the payment status table until it settles. Progress and status go back
' to the grid through UpdateProgressBar on the UI thread, and EnableButtons runs once every task
' has finished.
Option Compare Text
Option Strict On
Imports Garrofen.Business
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class frmCreditCardPayments
    ''' <summary>
    ''' Backs the grid, so edits to ChargeAmount in the grid land in these rows and are read by
    ''' StartPayment.
    ''' </summary>
    Private reservationsList As System.ComponentModel.BindingList(Of CreditCardPaymentRow)

    Public Sub New(reservations As List(Of ReserveringLijstItem))
        InitializeComponent()

        ' Only reservations marked business-to-business with a positive card balance get a row.
        ' ChargeAmount starts as the lower of the balance and the open amount: a balance of 200
        ' and an open amount of 150 gives 150.
        reservationsList = New System.ComponentModel.BindingList(Of CreditCardPaymentRow)(reservations.Where(Function(r) r.CreditCardIsBusinessToBusiness.GetValueOrDefault AndAlso r.CreditCardBalance.GetValueOrDefault > 0).ToList.ConvertAll(Function(a) New CreditCardPaymentRow With {.AankomstdatumDate = a.AankomstdatumDate,
                .Reserveringnummer = a.Reserveringnummer,
                .ExternReserveringnummer = a.ExternReserveringnummer,
                .BetaaldAlleAccommodaties = a.BetaaldAlleAccommodaties,
                .CreditCardBalance = a.CreditCardBalance.GetValueOrDefault,
                .CreditCardName = a.CreditCardName,
                .ChargeAmount = Math.Min(a.CreditCardBalance.GetValueOrDefault, a.Openstaand),
                .Openstaand = a.Openstaand,
                .TotaalInclusiefBtwAlleAccommodaties = a.TotaalInclusiefBtwAlleAccommodaties,
                .VertrekdatumDate = a.VertrekdatumDate,
                .ReserveringLijstItem = a}))
        GridEigenaren.DataSource = reservationsList

        ' Every row starts out selected, so by default the charge button charges them all.
        GridViewReserveringen.SelectAll()
        GridViewReserveringen.BestFitColumns()
        MarqueeProgressBarControl1.Properties.Stopped = True
    End Sub

    ''' <summary>
    ''' Leaves reservationsList and the grid data source unset.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles btnCharge.Click
        ' Both buttons stay disabled while payments run, and only EnableButtons turns Cancel back
        ' on.
        btnCharge.Enabled = False
        btnCancel.Enabled = False

        Dim selectedItemCount = GridViewReserveringen.GetSelectedRows.Count()

        Dim tasks As New List(Of Threading.Tasks.Task)

        MarqueeProgressBarControl1.Visible = True
        MarqueeProgressBarControl1.Properties.Stopped = False

        Dim s = GridViewReserveringen.GetSelectedRows()

        For Each r In s
            Dim row = CType(GridViewReserveringen.GetRow(r), CreditCardPaymentRow)
            ' The row handle is kept on the row so that UpdateProgressBar, called from a worker
            ' thread, can address the right grid row.
            row.RowHandle = r
            ' Each selected row is charged on its own thread-pool task, so payments run in
            ' parallel and can finish in any order.
            tasks.Add(Threading.Tasks.Task.Run(Sub() StartPayment(row)))
        Next

        ' The continuation runs off the UI thread, which is why EnableButtons marshals itself with
        ' Invoke.
        Threading.Tasks.Task.WhenAll(tasks.ToArray).ContinueWith(Sub()
                                                                     EnableButtons()
                                                                 End Sub)
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Function GetCcvLanguage(taal As Models.Taal) As Garrofen.Business.Controllers.CcvLanguage
        ' With Option Compare Text these cases ignore case, so "NL" also maps to Dutch. Any other
        ' code falls through to English.
        Select Case taal.Code
            Case "nl"
                Return Garrofen.Business.Controllers.CcvLanguage.Dutch
            Case "de"
                Return Garrofen.Business.Controllers.CcvLanguage.German
            Case "fr"
                Return Garrofen.Business.Controllers.CcvLanguage.French
        End Select

        Return Garrofen.Business.Controllers.CcvLanguage.English
    End Function

    Private Function GetTaalCode(taal As Models.Taal) As String
        ' Only nl, en and de pass through. Any other code, including fr, becomes "nl", so the
        ' check-in page language can differ from the CCV language.
        If taal.Code = "nl" Or taal.Code = "en" Or taal.Code = "de" Then
            Return taal.Code
        End If

        Return "nl"
    End Function

    Private Sub UpdateProgressBar(item As CreditCardPaymentRow)
        ' Worker tasks call this method, so it re-enters itself on the UI thread before it touches
        ' the grid.
        If InvokeRequired Then
            Invoke(Sub() UpdateProgressBar(item))
        Else
            GridViewReserveringen.SetRowCellValue(item.RowHandle, GridColumn1, item.Progress)
            GridViewReserveringen.SetRowCellValue(item.RowHandle, "Status", item.Status)
            MarqueeProgressBarControl1.Text = $"Waiting for {item.Reserveringnummer}"
        End If
    End Sub

    Private Sub EnableButtons()
        If InvokeRequired Then
            Invoke(Sub() EnableButtons())
        Else
            ' Charging stays disabled after the run, and the cancel button becomes the only way to
            ' close the form.
            btnCharge.Enabled = False
            btnCancel.Enabled = True

            btnCancel.Text = "Sluiten"

            MarqueeProgressBarControl1.Properties.Stopped = True
            MarqueeProgressBarControl1.Text = "Done"
        End If
    End Sub

    Private Sub StartPayment(param As Object)
        Dim par = CType(param, CreditCardPaymentRow)

        Dim ccvController As New Garrofen.Business.Controllers.CcvPaymentProvider
        Dim onlineAccount = OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Gebruikersnaam
        Dim instellingBase = InstellingenBeheerController.InstanceGet.GetObservableObject()

        Using controller = New ReserveringBeheerController

            ' Each task reads the reservation through its own controller, and the Using block
            ' disposes of it when the task ends.
            controller.Read(par.ReserveringLijstItem.ID)
            Dim taal = controller.GetTaal
            Dim taalcode = GetTaalCode(taal)
            Dim reserveringInfoUrl = $"https://reservations.example/api/CompletePayment/{onlineAccount}/CcvCreditCardConfirmation"

            Dim checkinUrl = $"https://web.reservations.example/{onlineAccount}/{taalcode}/CompletePayment/{controller.Reservering.OnlineCheckinId}"
            par.Progress = 10
            UpdateProgressBar(par)

            ' Charges the stored card authorization for the row's ChargeAmount. The row's progress
            ' is set to 30 here but is only pushed to the grid after the start has been recorded,
            ' when it shows 50.
            Dim result = ccvController.StartPaymentWithTokenizedCreditCard(instellingBase.CcvApiKey, controller.Reservering.CreditCardAuthorizationKey, par.ChargeAmount, controller.Reservering.ToCaption, checkinUrl, reserveringInfoUrl, GetCcvLanguage(taal), True)
            par.Progress = 30

            ' Records the started payment with its URLs and card key against the reservation
            ' before the outcome is checked.
            controller.AddVirtualCreditCardStartPayment(result, controller.Reservering.ID, reserveringInfoUrl, checkinUrl, controller.Reservering.CreditCardAuthorizationKey)

            par.Progress = 50

            UpdateProgressBar(par)

            If result.Pending Then
                ' Each pass opens a new UnitOfWork so it reads the current status row for this
                ' PaymentID. The loop ends only when that row is no longer pending.
                While (True)

                    Using catalog = New UnitOfWork(DatabaseController.ConnectionStringEF)
                        Me.SuspendLayout()
                        Dim paymentStatus = catalog.ReserveringPaymentStatus.IncludeOptimized(Function(p) p.ReserveringPaymentStatusTerminal).Where(Function(p) p.PaymentId = result.PaymentID).FirstOrDefault
                        par.Progress = 75

                        UpdateProgressBar(par)

                        If Not paymentStatus.Pending Then
                            If paymentStatus.Success Then
                                par.Status = "Success"
                            Else
                                par.Status = paymentStatus.PaymentError
                            End If

                            Exit While
                        End If
                    End Using
                End While

                par.Progress = 100
                UpdateProgressBar(par)

                Exit Sub
            End If

            ' A payment that was not pending is already settled, so its own result gives the
            ' status.
            If result.Success Then
                par.Status = "Success"
            Else
                par.Status = result.PaymentError
            End If

            par.Progress = 100
            UpdateProgressBar(par)
        End Using
    End Sub


    Private Sub SimpleButton1_Click_1(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Resets every row, not just the selected ones, to charge its full open amount, ignoring
        ' the card balance cap used in the constructor.
        For Each item As CreditCardPaymentRow In reservationsList
            item.ChargeAmount = item.Openstaand
        Next

        GridViewReserveringen.RefreshData()
    End Sub

End Class
