' Event handlers on the main ribbon form for switching the active park database, turning support
' access on or off, refreshing on demand and pushing availability to channel managers. Switching
' is refused while extra windows are open or a SnelStart sync is running. The shared
' InCheckChanged flag lets code set the support toggle without its own change handler reacting.
' Option Compare Text makes the string comparisons here case-insensitive, so "Booking.com" matches
' "booking.com".
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing
Imports System.Linq
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Models.Objects
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Commands
Imports Garrofen.ReserveringsProgramma.Utils
Imports Garrofen.Dto.Requests
Imports Garrofen.Shared
Imports Garrofen.Data.Models
Imports Garrofen.Data.Extensions
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ButtonsPanelControl
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Native

Partial Public Class frmMain
    Inherits RibbonForm

#Region " Methods"

#Disable Warning IDE1006 ' Naming Styles
    Private Async Sub cmbDatabases_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDatabases.EditValueChanged
#Enable Warning IDE1006 ' Naming Styles

        If cmbDatabases.EditValue Is Nothing Then
            Exit Sub
        End If

        ' The switch is refused only when more than one form is open and CloseForms returns True.
        If My.Application.OpenForms.Count > 1 AndAlso CloseForms() Then
            XtraMessageBox.Show(Me, "Er staan nog vensters open, sluit deze eerst af voordat u verder gaat.", "Kan niet wisselen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        ' A disabled sync button is treated as a SnelStart sync still running.
        If Not btnSyncSnelStart.Enabled Then
            XtraMessageBox.Show(Me, "Synchronisatie met SnelStart is bezig, wacht totdat deze klaar is.", "Kan niet wisselen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        Try

            Dim db As Park = cmbDatabases.EditValue

            Dim reason = String.Empty
            ' Logins ending in the domain in this check must give a reason before opening a
            ' database. Databases whose name contains "test", or that are listed in
            ' AllowedDatabases, skip this.
            If LoginName.EndsWith("@garrofen.nl") AndAlso Not db.Database.ToLower().Contains("test") AndAlso Not AllowedDatabases.Contains(db.Database) Then
                ' no test database

                reason = XtraInputBox.Show($"Reden voor toegang tot database {db.Database.ToLower()}", "Activeer toegang support", String.Empty)
                ' VB treats Nothing as equal to an empty string, so both a cancelled and an empty
                ' input end here. ReadDatabaseFile is called and the switch is abandoned.
                If reason = String.Empty Then
                    ReadDatabaseFile()
                    Exit Sub
                End If
            End If

            'check first
            If Not DatabaseId = 0 AndAlso String.IsNullOrWhiteSpace(db.Server) Then
                ' This logs out only when a database was already chosen (DatabaseId not 0) and the
                ' new park has no Server. Any failure is swallowed so the switch still goes ahead.
                Try
                    LogoutConnectionstring()

                    ' User Id selected -> create a new user idenfifier so we get a new session
                Catch ex As Exception
                    ' In the end we just want to logout .. and it was so late (friday)
                End Try
            End If


            ' The new session identifier is assigned before OpenNewDatabaseIntern runs.
            Dim newSessionGuid = Guid.NewGuid()
            UserIdentifier = newSessionGuid.ToString()

            OpenNewDatabaseIntern(reason)
            ' DatabaseId and EnabledFlags change only after the open returns. If it throws, the
            ' catch leaves the old values in place.
            DatabaseId = db.DatabaseId
            EnabledFlags = db.EnabledFlags


            ' The flag is raised so this programmatic write does not trigger the toggle's change
            ' handler and its confirmation prompt.
            InCheckChanged = True
            chkToegangSupportBarItem.EditValue = (Await HasSupportAccess(False)).HasAccess
            InCheckChanged = False

        Catch ex As Exception
            ' The flag is cleared here so a failure cannot leave the toggle handler permanently
            ' suppressed.
            InCheckChanged = False
        End Try

    End Sub

#Disable Warning IDE1006 ' Naming Styles
    Private Async Sub BarToggleSwitchItem1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkToegangSupportBarItem.EditValueChanged
#Enable Warning IDE1006 ' Naming Styles
        Try

            ' Writes made by code while the flag is set end here.
            If InCheckChanged Then
                Exit Sub
            End If

            If XtraMessageBox.Show(Me, $"Weet u zeker dat u de toegang voor support wilt wijzigen?", "Bevestig", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                InCheckChanged = True

                Dim selectedPark As Park = cmbDatabases.EditValue

                Try


                    ' HasSupportAccess is called with True here and with False when switching
                    ' databases. Its HasAccess result is written back to the toggle.
                    chkToegangSupportBarItem.EditValue = (Await HasSupportAccess(True)).HasAccess


                Catch ex As Exception
                Finally
                    ' Finally clears the flag whether or not the call succeeded.
                    InCheckChanged = False
                End Try
            End If


        Catch ex As Exception
        End Try
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    Private Async Sub btnDbVerversen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnDbVerversen.ItemClick
#Enable Warning IDE1006 ' Naming Styles
        Try


            ' Runs the same check as the timer tick, on demand.
            varDBWijzigingenCheck_Tick()

        Catch ex As Exception
        End Try
    End Sub

#Disable Warning IDE1006 ' Naming Styles
    Private Async Sub btnSmarthotelBeschikbaarheid_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSmarthotelBeschikbaarheid.ItemPress
#Enable Warning IDE1006 ' Naming Styles
        Try

            ' Each named channel manager gets a full availability update for its single channel.
            ' The airbnb branch checks no module. If the module is inactive, for example
            ' booking.com without the BookingCom module, control falls through to the Else branch.
            If (_channelmanager = "booking.com") And LicentiecodeController.IsModuleActive(GarrofenModule.BookingCom) Then

                Using updatechannelreservationhelper = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    Await updatechannelreservationhelper.UpdateAvailabilityFullAsync({Channel.BookingCom})

                End Using

            ElseIf (_channelmanager = "tor") And LicentiecodeController.IsModuleActive(GarrofenModule.Tor) Then

                Using updatechannelreservationhelper = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    Await updatechannelreservationhelper.UpdateAvailabilityFullAsync({Channel.Travelbase})

                End Using
            ElseIf (_channelmanager = "airbnb") Then

                Using updatechannelreservationhelper = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    Await updatechannelreservationhelper.UpdateAvailabilityFullAsync({Channel.Airbnb})

                End Using

            Else

                ProgressBarEditItem1.Visibility = BarItemVisibility.Always

                ' -- Start reservering process manager
                Using updatechannelreservation = Garrofen.Shared.Container.RootContainer.Resolve(Of IProcessChannelManager)(_channelmanager)
                    Await updatechannelreservation.UpdateAvailabilityNightly(Me)
                End Using

            End If


        Catch ex As Exception
            ' Any failure from the helpers is shown to the user instead of being swallowed.
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutOpgetreden, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
