' Shows one channel reservation log entry in a form. The constructor deserializes the stored
' reservation JSON and fills the booker, stay and price labels. It adds one room panel per room
' and hides or rearranges controls depending on the reservation status and on whether there is a
' cancellation fee. If the entry has the FailedProcessCheck status, it writes FailedProcessSeen to
' the database. The buttons close the form, open the linked reservation, show the original XML,
' open the credit card dialog, or open this same form for the previous log entry.
Option Compare Text

Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Gateways.Interfaces.ChannelManagers
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class frmChannelItemViewer

    ''' <summary>
    ''' Log entry being shown. Its internal reservation ID and original XML are used by the buttons
    ''' after construction.
    ''' </summary>
    Private ReadOnly _item As ChannelReservationLog
    ''' <summary>
    ''' Earlier log entry for the same reservation. It may be Nothing, which hides the button that
    ''' shows it.
    ''' </summary>
    Private ReadOnly _previousItem As ChannelReservationLog

    Public Sub New(ByVal item As ChannelReservationLog, ByVal previousLogItem As ChannelReservationLog)
        _item = item
        ' This call is required by the designer.
        InitializeComponent()

        ' Every label below comes from this deserialized snapshot, except the internal ID, which
        ' comes from the log entry itself.
        Dim cr = StringUtils.FromJsonString(Of ChannelReservation)(item.SerializedChannelReservation)
        _previousItem = previousLogItem

        ' Add any initialization after the InitializeComponent() call.
        grpMain.Text = $"{cr.Status.ToString} - {cr.ReceivedAt:f} UTC"
        lblInternalIDValue.Text = item.InternalReservationId.ToString
        lblChannelValue.Text = cr.Source
        lblReservationNumberValue.Text = cr.Id
        lblBookedOnValue.Text = $"{cr.CreationDate:f} UTC"
        lblReceivedAtValue.Text = $"{cr.ReceivedAt:f} UTC"

        If cr.Customer IsNot Nothing Then
            If Not String.IsNullOrWhiteSpace(cr.Customer.CompanyName) Then
                grpBooker.Text = $"Booker from {cr.Customer.CompanyName}"
            End If
            lblBookerNameValue.Text = $"{cr.Customer.GivenName} {cr.Customer.Surname}"
            lblAddressValue.Text = $"{cr.Customer.AddressLine}, {cr.Customer.PostalCode}"
            lblCityValue.Text = cr.Customer.CityName
            lblCountryValue.Text = cr.Customer.CountryCode
            lblPhoneValue.Text = cr.Customer.PhoneNumber
            lblEmailValue.Text = cr.Customer.Email
        End If

        ' The explicit guest list wins when it is non-empty; otherwise room guest counts are
        ' summed. For example, no guests and rooms of 2 and 3 give "5".
        If cr.Rooms IsNot Nothing Then _
            lblGuestcountValue.Text = If(cr.Guests IsNot Nothing AndAlso cr.Guests.Count <> 0, cr.Guests.Count, cr.Rooms.Sum(Function(r) r.GuestCount)).ToString

        If cr.Start.HasValue Then
            lblArrivalValue.Text = cr.Start.Value.ToString("d")
            lblDepartureValue.Text = cr.End.Value.ToString("d")
        Else
            lblArrivalValue.Text = ""
            lblDepartureValue.Text = ""
        End If
        ' A nonzero reservation total is shown as is; a zero total falls back to the sum of the
        ' room totals.
        If cr.Rooms IsNot Nothing Then _
            lblPriceValue.Text = CDec(If(cr.Total <> 0, cr.Total, cr.Rooms.Sum(Function(r) r.Total))).ToString("c")

        lblCommissionValue.Text = cr.CommissionTotal.ToString("c")

        ' A zero commission hides both the value and its caption rather than showing a zero
        ' amount.
        If cr.CommissionTotal = 0 Then
            lblCommissionValue.Visible = False
            lblCommissionName.Visible = False
        End If

        txtRequestID.EditValue = cr.RequestId
        ' An empty request ID hides the text box together with its caption label.
        If String.IsNullOrWhiteSpace(cr.RequestId) Then
            txtRequestID.Visible = False
            LabelControl2.Visible = False
        End If

        ' Line feeds are widened to CR+LF so the memo box shows the line breaks; a missing comment
        ' leaves the box empty.
        txtMemo.Text = cr.Comment?.Replace(vbLf, vbCrLf)

        Dim total = 0
        If cr.Rooms IsNot Nothing Then
            For Each room In cr.Rooms
                Dim panel As New usrChannelRoom(cr, room)
                StackPanel1.Controls.Add(panel)
                ' Panel heights are summed so the stack panel can be sized to fit all rooms, plus
                ' a fixed 100-pixel margin.
                total += panel.Height
            Next
        End If
        StackPanel1.Height = total + 100

        ' The credit card button needs a configured CCV API key; cancelled reservations hide it
        ' again below.
        btnCreditCard.Visible = Not InstellingenBeheerController.InstanceGet.GetObservableObject.CcvApiKey.IsNullOrEmptyOrWhiteSpace

        If cr.Status = ChannelReservationStatus.Cancelled Then
            grpReservation.Visible = False
            btnCreditCard.Visible = False
        End If

        ' Only Modified and Cancelled get custom captions; any other status keeps the designer
        ' text.
        btnShowRoomsBefore.Visible = _previousItem IsNot Nothing AndAlso cr.Status <> ChannelReservationStatus.Requested
        Select Case cr.Status
            Case ChannelReservationStatus.Modified
                btnShowRoomsBefore.Text = "Show rooms before modification"
            Case ChannelReservationStatus.Cancelled
                btnShowRoomsBefore.Text = "Show rooms before cancellation"
        End Select

        ' Because of Option Compare Text, this description match ignores case.
        If cr.Services IsNot Nothing AndAlso cr.Services.Any(Function(s) s.Description = "Cancellation fee") Then
            lblCancellationFee.Visible = True
            lblCancellationFee.Text = $"{cr.Services.First(Function(s) s.Description = "Cancellation fee").Price:c}"
            lblCancellationFeeText.Visible = True
            If cr.Status = ChannelReservationStatus.Cancelled Then
                ' A cancellation with a fee shows the reservation group again, but only with the
                ' fee. The fee moves up to the guest-count row, the stay and price fields are
                ' hidden, and the group shrinks to fit.
                grpReservation.Visible = True
                lblCancellationFeeText.Top = lblGuestcountName.Top
                lblCancellationFee.Top = lblGuestcountValue.Top
                lblGuestcountValue.Visible = False
                lblGuestcountName.Visible = False
                txtMemo.Visible = False
                lblArrivalName.Visible = False
                lblArrivalValue.Visible = False
                lblDepartureName.Visible = False
                lblDepartureValue.Visible = False
                lblPriceName.Visible = False
                lblPriceValue.Visible = False
                lblCommissionName.Visible = False
                lblCommissionValue.Visible = False
                grpReservation.Height = lblCancellationFeeText.Top + lblCancellationFeeText.Height + btnShowRoomsBefore.Height + 25
            End If
        Else
            lblCancellationFee.Visible = False
            lblCancellationFeeText.Visible = False
        End If

        '! Item mark als gezien
        If item.Status = Garrofen.Gateways.Interfaces.ChannelReservationStatus.FailedProcessCheck Then
            ' The entry is reloaded by ID in its own unit of work, and the new status is committed
            ' immediately. Opening the viewer is what marks a failed entry as seen.
            Using unit As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim t = unit.ChannelReservationLog.FindById(item.ID)
                t.Status = Garrofen.Gateways.Interfaces.ChannelReservationStatus.FailedProcessSeen
                unit.ChannelReservationLog.Update(t)
                unit.Commit()
            End Using
        End If
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Close()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles btnGoToReservation.Click

        ' Opens the linked reservation, passing this form as the owner.
        usrReservering.OpenByID(_item.InternalReservationId, Me)

    End Sub

    Private Sub SimpleButton1_Click_1(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Shows the raw XML as it was received, in a modal dialog centred on this form.
        Using view As New frmXmlViewer(_item.OriginalXml)
            view.StartPosition = FormStartPosition.CenterParent
            view.ShowDialog(Me)
        End Using
    End Sub

    Private Sub SimpleButton2_Click_1(sender As Object, e As EventArgs) Handles btnCreditCard.Click
        Using ctrl As New ReserveringBeheerController()
            ' The reservation is loaded before the credit card form gets the controller. Both are
            ' disposed once the dialog closes.
            ctrl.Read(_item.InternalReservationId)

            Using view As New frmCreditCard(ctrl)
                view.StartPosition = FormStartPosition.CenterParent
                view.ShowDialog(Me)
            End Using
        End Using
    End Sub

    Private Sub btnShowRoomsBefore_Click(sender As Object, e As EventArgs) Handles btnShowRoomsBefore.Click
        ' Nothing is passed as the previous entry, so the nested viewer has no further "before"
        ' button and goes back only one step.
        Using view As New frmChannelItemViewer(_previousItem, Nothing)
            view.StartPosition = FormStartPosition.CenterParent
            view.ShowDialog(Me)
        End Using
    End Sub
End Class
