' Runs the main form's periodic background checks. An update timer reads the latest version number
' from the install location and shows a mandatory-update notice that can be dismissed a few times
' before the form closes itself. It also reads the release list to show or hide the latest-version
' button, then lets CheckUpdate turn that button into an installer offer. A database timer renews
' the access token, runs the change check, and refreshes the connection string on every sixth
' tick. RefreshToken is shared with the stay-signed-in checkbox.
Imports System.Data.Entity
Imports System.Text.RegularExpressions
Imports DevExpress.DataAccess.DataFederation
Imports DevExpress.Utils.DirectXPaint.Svg
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraTreeList.Nodes
Imports Garrofen.Business.Interfaces
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraSpreadsheet.Services
Imports DevExpress.XtraBars.Docking
Imports System.Windows.Threading
Imports Auth0.OidcClient
Imports IdentityModel.OidcClient
Imports System.Security.Claims
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Reporting
Imports Perrich.SepaWriter
Imports Garrofen.Dto.Responses
Imports KellermanSoftware.CompareNetObjects
Imports Microsoft.VisualBasic.ApplicationServices
Imports Squirrel

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)
    Implements IReportProgress


    Private Async Sub varUpdateCheck_Tick(sender As Object, e As EventArgs) Handles varUpdateCheck.Tick
        ' Restarting the timer applies the 15-minute interval (900000 ms) from now on, whatever
        ' interval produced this first tick.
        varUpdateCheck.Stop()
        varUpdateCheck.Interval = 900000
        varUpdateCheck.Start()
        Dim varBron = "https://cdn.updates.example/install"
        Try
            Dim varVersionStr = Await _httpClient.GetStringAsync($"{varBron}/version.txt")
            If Not String.IsNullOrWhiteSpace(varVersionStr) Then
                Dim varVersion As Version = New Version(varVersionStr)
                If My.Application.Info.Version < varVersion Then
                    ' The counter starts the allowed dismissals at three. Counter 0 shows "3" and
                    ' becomes 1, and so on until counter 3 shows "0" and becomes 4. On the next
                    ' newer-version tick 3 - 4 is below zero, so the form closes.
                    If 3 - _ignoreCounter < 0 Then
                        XtraMessageBox.Show(Me, $"Het is verplicht te updaten naar de laatste versie van Garrofen, u kunt deze melding niet meer negeren Garrofen wordt nu afgesloten.", "Verplichte update", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' The flag is set before Close, so the closing code can see that this
                        ' shutdown came from the update check.
                        varCloseApp = True
                        Me.Close()
                        Exit Sub
                    Else
                        XtraMessageBox.Show(Me, $"Het is verplicht te updaten naar de laatste versie van Garrofen vanwege een kritische update, voer de update direct uit. (U kunt deze melding nog {3 - _ignoreCounter} keer negeren.)", "Verplichte update", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        _ignoreCounter += 1
                    End If
                End If
            End If

            Dim varOnlineVersiesTxt = Await _httpClient.GetStringAsync($"{varBron}/RELEASES")

            Dim varPattern As String = "\d+\.\d+\.\d+"

            ' Only the first x.y.z number in the release list counts.
            Dim varMatch As Match = Regex.Match(varOnlineVersiesTxt, varPattern)
            If varMatch.Success Then
                Dim varLaatsteUpdate As Version = New Version(varMatch.Value)
                If varLaatsteUpdate > New Version(My.Application.Info.Version.ToString(3)) Then
                    btnLaatsteVersie.Visibility = BarItemVisibility.Always
                Else
                    btnLaatsteVersie.Visibility = BarItemVisibility.Never
                End If
            End If
        Catch ex As Exception

        End Try

        ' Runs even when fetching or parsing above failed, because the catch is empty. The button
        ' then keeps its previous visibility.
        Await CheckUpdate()
    End Sub
    ''' <summary>
    ''' This build has no updater that installs in place: when a newer release was found, the
    ''' update button offers the installer (its FoutBijUpdaten caption makes a click open the
    ''' download).
    ''' </summary>
    Private Function CheckUpdate() As Task
        If btnLaatsteVersie.Visibility = BarItemVisibility.Always Then SetButton(My.Resources.UIStrings.FoutBijUpdaten, True, BarItemVisibility.Always)
        Return Task.CompletedTask
    End Function

    ''' <summary>
    ''' Trades the refresh token of the sign-in for a new access token for the service calls;
    ''' without a refresh token nothing happens. A refused refresh keeps the old tokens.
    ''' </summary>
    Private Async Function RefreshToken() As Task
        If String.IsNullOrEmpty(_refreshToken) Then Return
        Dim result = Await GetClient().RefreshTokenAsync(_refreshToken)
        If result.IsError Then Return
        GarrofenServices.AccessToken = result.AccessToken
        ' A refresh answer without a new refresh token keeps the current one for the next attempt.
        If Not String.IsNullOrEmpty(result.RefreshToken) Then _refreshToken = result.RefreshToken
    End Function

    Private Async Sub varDatabaseCheck_Tick(sender As Object, e As EventArgs) Handles varDatabaseCheck.Tick
        varDatabaseCheck.Stop()
        ' The first tick sets the five-minute interval (300000 ms) for all later ticks.
        varDatabaseCheck.Interval = 300000
        varDatabaseCheck.Start()
        ' Awaited first, so the change check starts only after the access token has been renewed.
        Await RefreshToken()
        varDBWijzigingenCheck_Tick()

        If GarrofenServices.DatabaseId <> 0 Then
            _RefreshConnectionCounter += 1

            ' The counter only grows while a database is selected, so with five-minute ticks the
            ' connection string is refreshed about every 30 minutes. A failing refresh is ignored
            ' until the next sixth tick.
            If _RefreshConnectionCounter Mod 6 = 0 Then
                Try
                    GarrofenServices.RefreshConnectionstring()
                Catch ex As Exception
                End Try
            End If

        End If

    End Sub

    Private Async Sub chkIngelogdBlijven_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles chkIngelogdBlijven.CheckedChanged
        ' Acts only on a real change, so repeated events neither save settings again nor trigger
        ' an extra token refresh.
        If Not My.Settings.LoginOpslaan = chkIngelogdBlijven.Checked Then
            My.Settings.LoginOpslaan = chkIngelogdBlijven.Checked
            My.Settings.Save()
            Await RefreshToken()
        End If
    End Sub

End Class
