' Event handlers on the main form for the channel-manager menu: pushing prices to a channel,
' pasting reservation messages to import, firing test bookings, and logging out. The form's
' _channelmanager string picks the path, and the matching helper is resolved by interface or by
' name from the shared container. Every handler catches exceptions and shows the message in an
' error box instead of letting them escape the async event. Option Compare Text makes the string
' comparisons on _channelmanager case-insensitive, so "Booking.com" matches "booking.com".
Option Compare Text

Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraScheduler
Imports System.Net.Http
Imports System.Text.Json.Serialization
Imports System.Xml
Imports System.Xml.Serialization
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports Garrofen.Dto
Imports Mindscape.Raygun4Net
Imports Garrofen.Shared
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports Squirrel
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports DevExpress.XtraCharts
Imports DevExpress.XtraScheduler.Drawing
Imports Microsoft.Win32
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraRichEdit.Model.History
Imports System.Drawing.Printing
Imports Garrofen.Business.Interfaces.Helpers
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Interop
Imports Garrofen.Business.Interfaces.Managers
Imports System.Windows.Controls.Primitives
Imports IdentityModel.OidcClient
Imports Garrofen.ReserveringsProgramma.Authentication
Imports ServiceStack.Text
Imports ServiceStack
Imports System.Web
Imports Unity

Partial Public Class frmMain

    Private Async Sub btnSmarthotelPrijzenBijwerken_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSmarthotelPrijzenBijwerken.ItemClick
        Try
            ' Channels with their own helper get a full price update only when their licence
            ' module is active. For example, "tor" without the tor module falls through to the
            ' date-range dialog in the Else branch.
            If _channelmanager = "booking.com" And LicentiecodeController.IsModuleActive(GarrofenModule.bookingcom) Then
                Using bookingcom = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    ' The window runs from the current moment, time of day included, to the same
                    ' moment two years later. Only the BookingCom channel is sent.
                    Await bookingcom.UpdatePricesFull(DateTime.Now, DateTime.Now.AddYears(2), {Garrofen.Data.Models.Channel.BookingCom})
                End Using
            ElseIf _channelmanager = "tor" And LicentiecodeController.IsModuleActive(GarrofenModule.tor) Then
                Using tor = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    Await tor.UpdatePricesFull(DateTime.Now, DateTime.Now.AddYears(2), {Garrofen.Data.Models.Channel.Travelbase})
                End Using
            ElseIf _channelmanager = "airbnb" And LicentiecodeController.IsModuleActive(GarrofenModule.airbnb) Then
                Using airbnb = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    Await airbnb.UpdatePricesFull(DateTime.Now, DateTime.Now.AddYears(2), {Garrofen.Data.Models.Channel.Airbnb})
                End Using
            Else
                ' The fallback lets the user choose the range. It defaults to the same two-year
                ' window as the branches above.
                Using frm As New frmSelectieVanTot
                    frm.Vanaf.DateTime = DateTime.Now
                    frm.TotEnMet.DateTime = DateTime.Now.AddYears(2)
                    If frm.ShowDialog(Me) = DialogResult.OK Then
                        ' The progress bar is shown only after the user confirms, so cancelling
                        ' the dialog leaves it untouched.
                        Me.ProgressBarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                        ' The process manager is resolved under the _channelmanager string as its
                        ' registration name. If no registration has that name, Resolve throws and
                        ' the catch shows the error.
                        Using processManager = Garrofen.Shared.Container.RootContainer.Resolve(Of IProcessChannelManager)(_channelmanager)
                            ' .Date strips the time of day, so both ends of the chosen range are
                            ' whole days.
                            Await processManager.UpdatePricesNightly(Me, frm.Vanaf.DateTime.Date, frm.TotEnMet.DateTime.Date)
                        End Using
                    End If
                End Using
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutOpgetreden, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Async Sub btnSmarthotelReserveringenOphalen_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSmarthotelReserveringenOphalen.ItemClick
        Try
            ' xml holds the prefilled hint for the input box, and invoer receives what the user
            ' actually enters.
            Dim xml As String = Nothing
            Dim invoer As String = Nothing
            ' Each case prefills the box with the message type the channel's importer expects: an
            ' XML root element, or the word "json" for channels that send JSON.
            Select Case _channelmanager
                Case "cubilis"
                    xml = "<OTA_HotelResRS..."
                Case "booking.com"
                    xml = "<OTA_HotelResNotifRQ... of <OTA_HotelResModifyNotifRQ..."
                Case "webhotelier"
                    xml = "json"
                Case "smarthotel"
                    xml = "<OTA_ResRetrieveRS..."
                Case "tor"
                    xml = "json"
            End Select
            ' A channel without a case still gets a hint text, and the import below is still
            ' attempted with whatever the user enters.
            If xml Is Nothing Then xml = "Nog niet geimplementeerd!"

            ' Only OK triggers an import, and the user's text is passed through unchanged.
            If frmInputMemo.ShowInputBox("Geef xml in", xml, invoer) = System.Windows.Forms.DialogResult.OK Then
                ' The importer is resolved by the same channel name as in the price handler, so an
                ' unregistered name raises an error here too.
                Using processManager = Garrofen.Shared.Container.RootContainer.Resolve(Of IProcessChannelManager)(_channelmanager)
                    Await processManager.ImportReservations(invoer)
                End Using
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutOpgetreden, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Async Sub BarButtonItem30_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem30.ItemClick
        Try
            ' These test handlers always use the "smarthotel" registration, whatever
            ' _channelmanager is set to.
            Dim processManager As IProcessChannelManager = Garrofen.Shared.Container.RootContainer.Resolve(Of IProcessChannelManager)("smarthotel")
            Me.ProgressBarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            ' The progress bar is made visible before the test booking call is awaited.
            Await processManager.TestNewBooking()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutOpgetreden, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Async Sub BarButtonItem31_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem31.ItemClick
        Try
            ' Same flow as the new-booking test, but this one runs the modify-booking test.
            Dim processManager As IProcessChannelManager = Garrofen.Shared.Container.RootContainer.Resolve(Of IProcessChannelManager)("smarthotel")
            Me.ProgressBarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Await processManager.TestModifyBooking()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutOpgetreden, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Async Sub BarButtonItem32_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem32.ItemClick
        Try
            ' Same flow again, for the cancel-booking test.
            Dim processManager As IProcessChannelManager = Garrofen.Shared.Container.RootContainer.Resolve(Of IProcessChannelManager)("smarthotel")
            Me.ProgressBarEditItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Await processManager.TestCancelBooking()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutOpgetreden, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Ends the session at the sign-in service.
    ''' </summary>
    Private Async Function Logout() As Task
        ' The session ends through the client returned by GetClient.
        Await GetClient().LogoutAsync()
    End Function

    Private Async Sub btnLogout_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnLogout.ItemClick
        Try
            ' Errors from the remote logout are ignored, so the stored login is still cleared and
            ' the form still closes when the sign-in service cannot be reached.
            Await Logout()
        Catch ex As Exception
        End Try
        ' The saved login flag and credentials are reset, and Save persists the reset so the next
        ' start does not sign in automatically with them.
        My.Settings.LoginOpslaan = False
        My.Settings.LoginUsername = ""
        My.Settings.LoginPassword = ""
        My.Settings.Save()
        Me.Close()
    End Sub

End Class
