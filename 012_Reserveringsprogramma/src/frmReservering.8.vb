' Ribbon handlers of the reservation form pass user actions to the reservation controller
' (varController) and lay out its view control (varControl). The _InViewUpdate flag is shared
' state: it is set while the view is rebuilt in bulk, and handlers check it so they don't feed
' changes back into the controller. Bulk edits switch off the controller's notify, empty-row and
' calculation flags, then switch them back on and run one Herberekenen at the end. A save conflict
' is resolved by comparing JSON snapshots of the original, stored and current reservation. Option
' Compare Text makes every string comparison in this file case-insensitive, including the
' PropertyName filters below.
Option Compare Text

Imports System.ComponentModel
Imports Garrofen.Data.Models
Imports KellermanSoftware.CompareNetObjects
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports System.Text.Json
Imports Garrofen.Dto
Imports Garrofen.ReserveringsProgramma.Controllers
Imports System.Text.Json.Serialization
Imports Garrofen.ReserveringsProgramma.Models
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports Hotek
Imports DevExpress.XtraVerticalGrid.ViewInfo
Imports DevExpress.Office.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Tile
Imports Garrofen.Business.Interfaces
Imports Garrofen.Dto.Channels
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Utils
Imports DevExpress.XtraScheduler
Imports Garrofen.ReserveringsProgramma.Tools
Imports DevExpress.XtraPrinting.Export
Imports System.Drawing
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraSplashScreen
Imports System.Threading.Tasks.Task
Imports Garrofen.ReserveringsProgramma.ViewModels
Imports Mindscape.Raygun4Net
Imports System.Runtime.InteropServices
Imports DevExpress.Schedule
Imports Garrofen.ReserveringsProgramma.EventArguments

Partial Public Class frmReservering
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Reservering, ViewUpdateArgs)

    ''' <summary>
    ''' Passes the check-in toggle to the controller. The controller gets a callback that shows a
    ''' Yes/No box with the text it supplies and returns True only when the user picks Yes. Any
    ''' exception the controller throws is shown under the same caption.
    ''' </summary>
    Private Sub chkIngechecked_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles chkIngechecked.CheckedChanged
        ' This is set while the form pushes reservation data into the controls, so a programmatic
        ' change of the checkbox does not count as a user edit.
        If _InViewUpdate Then
            Return
        End If

        Try
            varController.WijzigIngechecked(chkIngechecked.Checked, Function(s) XtraMessageBox.Show(Me, s, "Vorige gast nog niet uitgechecked", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes)
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Vorige gast nog niet uitgechecked", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a Unix timestamp in seconds into a UTC DateTime by adding it to the epoch. For
    ''' example, tick 86400 gives 1970-01-02 00:00 UTC, and a negative tick gives a date before
    ''' 1970. The function name serves as the result variable.
    ''' </summary>
    Private Function GetDatumFromTimeStamp(tick As Long) As DateTime
        GetDatumFromTimeStamp = New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)
        GetDatumFromTimeStamp = GetDatumFromTimeStamp.AddSeconds(tick)
    End Function

    ''' <summary>
    ''' Looks up the invoice customer when FactuurKlantID has a value and otherwise the
    ''' reservation's own customer, then sends that customer to the Dymo label printer.
    ''' </summary>
    Private Sub Dymo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles Dymo.ItemClick
        Try
            Dim klant As Klant
            If varController.Reservering.FactuurKlantID.HasValue Then
                klant = KlantLijstController.GetById(varController.Reservering.FactuurKlantID.Value)
            Else
                klant = KlantLijstController.GetById(varController.Reservering.KlantID)
            End If
            DymoHelper.Print(klant)
        Catch ex As Exception
            ' The full exception text, stack trace included, is added after the localized hint so
            ' printer problems can be diagnosed.
            XtraMessageBox.Show(Me, My.Resources.UIStrings.NietGeluktOmTePrintenIsErEenDymoPrinterAan + String.Format(": {0}", ex.ToString), My.Resources.UIStrings.AfdrukkenNietGelukt, MessageBoxButtons.OK, MessageBoxIcon.Question)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the controller finds that the reservation was changed elsewhere. It builds three
    ''' separate copies by going through JSON: the original (decompressed from varOriginal), the
    ''' stored version for the same ID, and the in-memory current one. Comparing these copies leaves
    ''' the live objects untouched. The user can then review the foreign changes and cancel the
    ''' save.
    ''' </summary>
    Private Sub varController_ReserveringIsAlGewijzigd(sender As Object, e As ReserveringIsAlGewijzigdEventArgs) Handles varController.ReserveringIsAlGewijzigd
        Dim resOriginal As Reservering = CType(StringUtils.FromJsonString(Of Reservering)(CompressString.StringCompressor.DecompressString(varOriginal)), Reservering)
        Dim resChanged As Reservering = CType(StringUtils.FromJsonString(Of Reservering)(StringUtils.ToJsonString(varController.GetCompareObjectByID(resOriginal.ID))), Reservering)
        Dim resCurrent As Reservering = CType(StringUtils.FromJsonString(Of Reservering)(StringUtils.ToJsonString(varController.Reservering)), Reservering)

        ' Up to 1000 differences are collected. The ignored members are bookkeeping and sync
        ' markers, which would otherwise make every comparison report changes.
        Dim cmpTool As New CompareLogic
        cmpTool.Config.MaxDifferences = 1000
        cmpTool.Config.MembersToIgnore.Add("TimeStamp")
        cmpTool.Config.MembersToIgnore.Add("GUID")
        cmpTool.Config.MembersToIgnore.Add("BtwPercentage")
        cmpTool.Config.MembersToIgnore.Add("DatumtijdLaatstGewijzigd")
        cmpTool.Config.MembersToIgnore.Add("Geblokkeerd")
        cmpTool.Config.MembersToIgnore.Add("UpdateTOR")
        cmpTool.Config.MembersToIgnore.Add("UpdateCubilis")
        cmpTool.Config.MembersToIgnore.Add("HcontrolUpdate")
        cmpTool.Config.MembersToIgnore.Add("UpdateSmartHotel")
        cmpTool.Config.MembersToIgnore.Add("PossibleRateplans")
        cmpTool.Config.MembersToIgnore.Add("Tag")


        Dim cmpResultCurrentToChanged = cmpTool.Compare(resCurrent, resChanged)
        ' The exact ".ReserveringRegel" entry is dropped, but differences on its children, such as
        ' individual line properties, have other names and stay in the list.
        Dim varDifferences = (From r In cmpResultCurrentToChanged.Differences Where r.PropertyName <> ".ReserveringRegel").ToList

        ' The same filter is applied to the differences between the current and original copies;
        ' these are the edits made locally in this form.
        Dim cmpResultOriginalToCurrent = cmpTool.Compare(resCurrent, resOriginal)
        Dim differencesOriginalToCurrent = (From r In cmpResultOriginalToCurrent.Differences Where r.PropertyName <> ".ReserveringRegel").ToList

        ' Removes each current-versus-stored difference that List.Contains also finds among the
        ' local edits. What remains should be changes made only by the other party. Example: if
        ' someone else changed only the memo, the first list holds the memo difference, the second
        ' list is empty, and the dialog opens.
        varDifferences.RemoveAll(Function(obj) differencesOriginalToCurrent.Contains(obj))

        If varDifferences.Count > 0 Then
            Using dlg As New frmAuditViewer(varDifferences, True, resOriginal, resChanged)
                ' Only a Cancel result from the audit viewer cancels the save; any other result
                ' lets it go ahead.
                e.Cancel = (dlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel)
            End Using
        Else
            e.Cancel = False
        End If

        ' The save buttons are switched back on in both branches, whether or not the dialog was
        ' shown.
        EnableDisableOpslaanButtons(True)
    End Sub

    Private Sub frmReservering_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' The form cannot be closed while the Sluiten button is disabled, unless the form is
        ' read-only.
        If (Not btnSluiten.Enabled) AndAlso (Not isReadonly) Then
            e.Cancel = True
        End If
    End Sub

    Protected Overrides Sub OnFormClosing(e As Windows.Forms.FormClosingEventArgs)
        ' Blocks until pending asynchronous work has finished, before the base class raises
        ' FormClosing.
        WaitUntilAsyncFinished()
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub btnEenvoudigScherm_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnEenvoudigScherm.ItemClick
        ' The toggle state is kept as a user setting, so later forms open in the same mode.
        My.Settings.EenvoudigInvoerReserveringen = btnEenvoudigScherm.Down
        ChangeEenvoudigScherm()
    End Sub

    Private Sub varController_BeforeReserveringOpslaan(sender As Object, e As BeforeOpslaanEventArgs) Handles varController.BeforeReserveringOpslaan
        ' Shows the warning text the controller supplies; answering No cancels the save and Yes
        ' lets it go ahead.
        e.Cancel = XtraMessageBox.Show(Me, e.Message, My.Resources.UIStrings.Opslaan, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No
    End Sub

    ''' <summary>
    ''' Switches varControl between the simple and the full input layout. In both modes the dock
    ''' panel is reset to the form width and 220 pixels, scaled by PixelsToScreen. The groups are
    ''' then chained left to right with 8-pixel gaps.
    ''' </summary>
    Private Sub ChangeEenvoudigScherm()
        Try
            varControl.DockPanel1.FloatSize = New Size(Me.Width, DrawingUtils.PixelsToScreen(220))
            varControl.DockPanel1.OriginalSize = New Size(Me.Width, DrawingUtils.PixelsToScreen(220))
            varControl.DockPanel1.Size = New Size(Me.Width, DrawingUtils.PixelsToScreen(220))

            If My.Settings.EenvoudigInvoerReserveringen Then
                ' In simple mode the panel caption shows total, paid and balance formatted as
                ' currency. For example, total 500 and paid 200 give a balance of 300, shown as
                ' currency.
                Dim strText = String.Format("{0}: {1:c} / {2}: {3:c} / {4}: {5:c}", My.Resources.UIStrings.Totaal, varController.Reservering.TotaalInclusiefBtw, My.Resources.UIStrings.Betaald, varController.Reservering.Betaald, My.Resources.UIStrings.TeBetalen,
                                                                    varController.Reservering.TotaalInclusiefBtw - varController.Reservering.Betaald)
                varControl.DockPanel1.Text = strText
                varControl.DockPanel1.TabText = strText

                varControl.DockPanel1.Options.ShowAutoHideButton = True
                varControl.DockPanel1.Options.AllowDockAsTabbedDocument = True

                ' The panel collapses to an auto-hide tab, and the status group moves into the
                ' details tab at its top-left corner.
                varControl.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                varControl.tabDetails.Visible = True
                varControl.tabDetails.PageVisible = True
                varControl.gpStatus.Parent = varControl.tabDetails
                varControl.gpStatus.Location = New Point(0, 0)

                ' Without the status group, the free-fields and emergency groups sit directly
                ' right of gpReservering: with Left 10 and Width 300 they start at 318.
                varControl.grpVrijeVelden.Left = varControl.gpReservering.Left + varControl.gpReservering.Width + 8
                varControl.grpBijNood.Left = varControl.gpReservering.Left + varControl.gpReservering.Width + 8
                varControl.XtraTabControl2.Left = varControl.grpVrijeVelden.Left + varControl.grpVrijeVelden.Width + 8

                varControl.XtraTabControl2.SelectedTabPage = varControl.tabMemo

                ' The simple mode hides the price-excl.-VAT, VAT and nights columns of the line
                ' grid; the full mode shows them again.
                varControl.GridViewReserveringRegels.Columns("PrijsExclusief").Visible = False
                varControl.GridViewReserveringRegels.Columns("Btw").Visible = False
                varControl.GridViewReserveringRegels.Columns("AantalNachten").Visible = False
            Else
                varControl.DockPanel1.Text = ""
                varControl.DockPanel1.TabText = ""
                ' Show() brings the panel back first, in case simple mode left it hidden, before
                ' the visibility and resize options are set.
                varControl.DockPanel1.Show()


                varControl.DockPanel1.Options.ShowAutoHideButton = False
                varControl.DockPanel1.Options.AllowDockAsTabbedDocument = False

                varControl.DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                varControl.DockPanel1.Options.ResizeDirection = DevExpress.XtraBars.Docking.Helpers.ResizeDirection.Bottom
                varControl.tabDetails.Visible = False
                varControl.tabDetails.PageVisible = False
                varControl.gpStatus.Parent = varControl.UltraPanel1
                ' In full mode the status group is put back on UltraPanel1, right of
                ' gpReservering, and the groups after it move further right.
                varControl.gpStatus.Location = New Point(varControl.gpReservering.Left + varControl.gpReservering.Width + 8, varControl.gpReservering.Top)
                varControl.grpVrijeVelden.Left = varControl.gpStatus.Left + varControl.gpStatus.Width + 8
                varControl.grpBijNood.Left = varControl.gpStatus.Left + varControl.gpStatus.Width + 8
                varControl.XtraTabControl2.Left = varControl.grpVrijeVelden.Left + varControl.grpVrijeVelden.Width + 8

                varControl.XtraTabControl2.SelectedTabPage = varControl.tabMemo

                varControl.GridViewReserveringRegels.Columns("PrijsExclusief").Visible = True
                varControl.GridViewReserveringRegels.Columns("Btw").Visible = True
                varControl.GridViewReserveringRegels.Columns("AantalNachten").Visible = True

            End If
        Catch ex As Exception
        End Try
    End Sub



    Private Sub btnCatControl_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnCatControl.ItemClick
        ' The CatControl dialog works on the saved state, so it only opens when the controller
        ' reports nothing left to save.
        If varController.NeedsSave() Then
            XtraMessageBox.Show(Me, "Reservering is niet opgeslagen, sla de reservering eerst op.", "reservering opslaan", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Using dlg As New frmCatControl(varController)
            dlg.StartPosition = FormStartPosition.CenterParent
            dlg.ShowDialog(Me)
        End Using
    End Sub


    ''' <summary>
    ''' Adds several accommodations at once. The first ShowChooseRateplanIfNeeded call runs before
    ''' the dialog and the second runs after it. Accommodations in BlockedIds are not offered.
    ''' </summary>
    Private Sub BtnAccommodatiesToevoegen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAccommodatiesToevoegen.ItemClick

        _InViewUpdate = True
        varControl.ShowChooseRateplanIfNeeded(True, False)

        Dim accoms = varControl.Accommodaties.Where(Function(a) Not varControl.BlockedIds.Contains(a.ID)).ToList
        Using dlg As New frmAddAccommodations(accoms)
            dlg.StartPosition = FormStartPosition.CenterParent
            Try
                ' Notifications, automatic empty rows and price calculation are switched off so
                ' that each added row does not trigger them. Existing empty rows are removed first
                ' so the new rows do not land after blank ones.
                varController.DisableNotify = True
                varController.DisableAddEmptyRegel = True
                varController.RemoveEmptyRegels()
                varController.DisableBereken = True
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)

                    For Each id As Integer In dlg.SelectedIds
                        ' Each chosen ID creates a new accommodation row and then puts the
                        ' accommodation on it.
                        Dim intRegelID = varController.AddReserveringRegel(RegelSoort.Accommodatie)
                        varController.WijzigAccommodatie(intRegelID, id)
                    Next
                End If

            Finally
                ' The Finally block runs even when the dialog is cancelled or an addition throws.
                ' It resets every flag and then recalculates once for all added rows.
                ' CloseForm(False) does not throw when no splash screen was shown.
                _InViewUpdate = False
                varController.DisableBereken = False
                varController.DisableAddEmptyRegel = False
                varController.DisableNotify = False
                varController.Herberekenen()
                SplashScreenManager.CloseForm(False)

            End Try

            varControl.ShowChooseRateplanIfNeeded(True, True)

        End Using
    End Sub

    Private Sub btnCreditCard_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnCreditCard.ItemClick
        Using dlg As New frmCreditCard(varController)
            dlg.StartPosition = FormStartPosition.CenterParent
            dlg.ShowDialog(Me)
        End Using
    End Sub


    Private Sub btnHotek_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnHotek.ItemClick
        Using dlg As New frmHotek(varController.Reservering)
            dlg.StartPosition = FormStartPosition.CenterParent
            dlg.ShowDialog(Me)
        End Using
    End Sub


    Private Sub btnPrijzenSplitsen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPrijzenSplitsen.ItemClick
        ' Splits the prices of whatever row currently has focus in the reservation lines grid.
        Dim currReg As ReserveringRegel = CType(varControl.GridViewReserveringRegels.GetRow(varControl.GridViewReserveringRegels.FocusedRowHandle), ReserveringRegel)
        varController.SplitsAccommodatiePrijzen(currReg)
    End Sub

    Private Sub btnAnnuleringHerberekenen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAnnuleringHerberekenen.ItemClick
        Try
            ' The dialog opens in recalculation mode with the stored cancellation reason and is
            ' shown without an owner form.
            Using frmBeforeCancel As New frmBeforeCancellation(varController, True, varController.Reservering.CancellationReason)
                frmBeforeCancel.StartPosition = FormStartPosition.CenterParent
                If frmBeforeCancel.ShowDialog() = DialogResult.OK Then
                    ' This local varController hides the form's field. A separate
                    ' ReserveringBeheerController does the recalculation and is disposed right
                    ' after.
                    Using varController As New ReserveringBeheerController
                        varController.HerberekenAnnulering(frmBeforeCancel.Cancellation.ReserveringToCancel, frmBeforeCancel.Cancellation.CancellationId, frmBeforeCancel.PercentageTeRetouneren, frmBeforeCancel.Cancellation.Lines)
                    End Using

                    ' After recalculating, the form opens the cancellation reservation in a new
                    ' item and closes itself.
                    usrReservering.OpenItem(frmBeforeCancel.Cancellation.CancellationId, ParentForm, True)
                    Close()
                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnHerberekenen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnHerberekenen.ItemClick
        Try
            ' Asks whether blocked accommodation rows should be recalculated too. The answer is
            ' set on the controller only for this one Herberekenen, and Finally resets it to
            ' False.
            Dim berekenGeblokkeerde = XtraMessageBox.Show(Me, "Wilt u ook geblokkeerde accommodatieregels herberekenen?", "geblokkeerde Accommodatieregels berekenen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
            varController.BerekenGeblokkeerdeAccommodaties = berekenGeblokkeerde
            varController.Herberekenen()
        Catch ex As Exception

        Finally
            varController.BerekenGeblokkeerdeAccommodaties = False
        End Try

    End Sub

    ''' <summary>
    ''' Async Sub, so the await does not block the UI and exceptions from the awaited call are
    ''' caught by the Catch below.
    ''' </summary>
    Private Async Sub CancelInAirbnb(sender As Object, e As ItemClickEventArgs)

        Try
            ' Reads the Airbnb channel reservation log entry. Its ChannelReservationId and the
            ' texts entered in the dialog are sent to the cancellation service.
            Dim reservationItem As ChannelReservationLog = varController.GetAirbnbReservationItem()

            Using dlg As New frmAirbnbCancel(reservationItem)
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    Dim success = Await Garrofen.ReserveringsProgramma.GarrofenServices.CancelReservation(reservationItem.ChannelReservationId, dlg.txtMessageAirbnb.Text, dlg.txtMessageGuest.Text, dlg.txtReason.Text, dlg.txtSubReason.Text)

                    ' A confirmation is shown only when the service returns True; a False result
                    ' shows no message.
                    If success Then
                        XtraMessageBox.Show(Me, "Reservation cancellation sent.")
                    End If

                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijMakenOrder, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
