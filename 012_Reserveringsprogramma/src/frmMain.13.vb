' Applies changes reported from elsewhere to the list controllers, then refreshes the views once
' per kind of data. It also handles a set of ribbon buttons for printing, language choice, report
' copying and deleting, and opening dialogs. NotifyWijzigingen walks a dictionary keyed by
' BusinessType flags, updates or clears controller caches, and records which kinds changed.
' NotifyViews then refreshes those views on the UI thread. The order matters: NotifyWijzigingen
' switches DisableNotify on for ten controllers, and only NotifyViews switches it off again, so
' the two must always run as a pair. During the reservation and accommodation refreshes,
' varReserveringenAccommodaties.DisableRefreshScheduler holds back scheduler redraws, and each of
' those refreshes ends with one explicit redraw.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO

Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Reporting
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)

    Implements IReportProgress

    Private Sub NotifyWijzigingen(wijzigingen As Dictionary(Of BusinessType, IList))
        'Lijst van alle geupdate reserveringen
        Dim wijzingingenList As New List(Of Reservering)

        ' The caption changes as each kind is processed, so the user can see the progress. It is
        ' cleared once the loop ends.
        StatusTekst.Caption = My.Resources.UIStrings.WijzigingenAnderePcSOvernemen


        ' DisableNotify is set on these ten controllers before any per-record Notify call in the
        ' loop below. NotifyViews clears it again before it sends the list-wide notifications, so
        ' this method must not return early without calling NotifyViews. KlantLijstController is
        ' not part of this set.
        AccommodatieLijstController.InstanceGet().DisableNotify = True
        ActieLijstController.InstanceGet().DisableNotify = True
        ReserveringLijstController.InstanceGet().DisableNotify = True
        KostenLijstController.InstanceGet().DisableNotify = True
        InstellingenBeheerController.InstanceGet().DisableNotify = True
        BetaalwijzeLijstController.InstanceGet().DisableNotify = True
        VakantieLijstController.InstanceGet().DisableNotify = True
        TouroperatorLijstController.InstanceGet().DisableNotify = True
        GebruikerLijstController.InstanceGet().DisableNotify = True
        PrijsLijstController.InstanceGet().DisableNotify = True

        ' These flags only record which kinds changed. If several dictionary entries carry the
        ' same flag, the matching view is still refreshed only once, in NotifyViews.
        Dim notifyKlanten As Boolean = False
        Dim notifyAccommodaties As Boolean = False
        Dim notifyActies As Boolean = False
        Dim notifyReserveringen As Boolean = False
        Dim notifyKosten As Boolean = False
        Dim notifyInstellingen As Boolean = False
        Dim notifyBetaalwijzen As Boolean = False
        Dim notifyVakanties As Boolean = False
        Dim notifyTouroperators As Boolean = False
        Dim notifyGebruikers As Boolean = False
        Dim notifyPrijzen As Boolean = False


        ' Each key is tested with a bitwise And, so a test is true when the key contains every bit
        ' of that flag. Every test runs for every entry, and each match overwrites the caption, so
        ' the last match in the loop decides what the user sees.
        For Each wijziging In wijzigingen
            ' Customers get no per-record cache work here. Only their view refresh is flagged.
            If ((wijziging.Key And BusinessType.Klanten) = BusinessType.Klanten) Then
                StatusTekst.Caption = My.Resources.UIStrings.KlantenBijwerken
                notifyKlanten = True
            End If
            If ((wijziging.Key And BusinessType.Accommodaties) = BusinessType.Accommodaties) Then
                notifyAccommodaties = True
                StatusTekst.Caption = My.Resources.UIStrings.AccommodatiesBijwerken
                For Each record In CType(wijziging.Value, List(Of Accommodatie))
                    ' A record counts as deleted whenever IsDeleted holds any value, including
                    ' False. Only Nothing is sent on as an update.
                    If record.IsDeleted.HasValue Then
                        AccommodatieLijstController.InstanceGet().Notify(record, CrudActie.Verwijderen)
                    Else
                        AccommodatieLijstController.InstanceGet().Notify(record, CrudActie.Bijwerken)
                    End If
                Next
            End If
            If ((wijziging.Key And BusinessType.Acties) = BusinessType.Acties) Then
                notifyActies = True
                StatusTekst.Caption = My.Resources.UIStrings.ActiesBijwerken
                ' This follows the same rule as for accommodations: a record with a value in
                ' IsDeleted is passed on as a deletion, and every other record as an update.
                For Each record In CType(wijziging.Value, List(Of Actie))
                    If record.IsDeleted.HasValue Then
                        ActieLijstController.InstanceGet().Notify(record, CrudActie.Verwijderen)
                    Else
                        ActieLijstController.InstanceGet().Notify(record, CrudActie.Bijwerken)
                    End If
                Next
            End If
            ' Extra costs are not handled record by record. The whole cache is dropped, so it is
            ' rebuilt from the source the next time it is used.
            If ((wijziging.Key And BusinessType.ExtraKosten) = BusinessType.ExtraKosten) Then
                StatusTekst.Caption = My.Resources.UIStrings.ExtraKostenBijwerken
                KostenLijstController.InstanceGet().ClearCache()
                notifyKosten = True
            End If
            If (wijziging.Key And BusinessType.Instellingen) = BusinessType.Instellingen Then
                StatusTekst.Caption = My.Resources.UIStrings.InstellingenBijwerken
                ' Reset is called on the controller type itself, not on the instance. InstanceGet
                ' is still used later in NotifyViews to send the notification.
                InstellingenBeheerController.Reset()
                notifyInstellingen = True
            End If
            ' For deleted reservations, the value is a list of reservation IDs rather than
            ' records. An empty list flags nothing and leaves the caption unchanged.
            If (wijziging.Key And BusinessType.ReserveringenDeleted) = BusinessType.ReserveringenDeleted Then
                If wijziging.Value.Count > 0 Then
                    notifyReserveringen = True
                    StatusTekst.Caption = My.Resources.UIStrings.ReserveringenBijwerken
                    For Each reservering In CType(wijziging.Value, List(Of Integer))
                        ReserveringLijstController.RemoveReserveringFromCache(reservering)
                    Next
                End If
            End If
            ' All IDs are removed from the cache first, and only then are the incoming items added
            ' again with Bijwerken. Because of this order, every cached entry with one of these
            ' IDs is replaced by the version that was received.
            If (wijziging.Key And BusinessType.Reservering) = BusinessType.Reservering Then
                If wijziging.Value.Count > 0 Then
                    notifyReserveringen = True
                    StatusTekst.Caption = My.Resources.UIStrings.ReserveringenBijwerken
                    For Each reservering In CType(wijziging.Value, List(Of ReserveringLijstItem))
                        ReserveringLijstController.RemoveReserveringFromCache(reservering.ID)
                    Next
                    For Each reservering In CType(wijziging.Value, List(Of ReserveringLijstItem))
                        ReserveringLijstController.UpdateCache(reservering, CrudActie.Bijwerken)
                    Next
                End If
            End If
            If (wijziging.Key And BusinessType.Betaalwijze) = BusinessType.Betaalwijze Then
                StatusTekst.Caption = My.Resources.UIStrings.BetaalwijzenBijwerken
                notifyBetaalwijzen = True
            End If

            If (wijziging.Key And BusinessType.Vakantie) = BusinessType.Vakantie Then
                StatusTekst.Caption = My.Resources.UIStrings.VakantiesBijwerken
                notifyVakanties = True
            End If

            If (wijziging.Key And BusinessType.Touroperator) = BusinessType.Touroperator Then
                StatusTekst.Caption = My.Resources.UIStrings.TouroperatorsBijwerken
                notifyTouroperators = True
            End If

            If (wijziging.Key And BusinessType.Gebruiker) = BusinessType.Gebruiker Then
                StatusTekst.Caption = My.Resources.UIStrings.GebruikersBijwerken
                notifyGebruikers = True
            End If

            If (wijziging.Key And BusinessType.Prijs) = BusinessType.Prijs Then
                StatusTekst.Caption = My.Resources.UIStrings.PrijzenBijwerken
                notifyPrijzen = True
            End If

        Next

        ' The caption is cleared before the views are refreshed, so no "updating" text is left
        ' behind once the loop ends.
        StatusTekst.Caption = ""
        ' Passes the collected flags to NotifyViews, which also switches DisableNotify off again.
        NotifyViews(notifyKlanten, notifyAccommodaties, notifyActies, notifyReserveringen, notifyKosten, notifyInstellingen, notifyBetaalwijzen, notifyVakanties, notifyTouroperators, notifyGebruikers, notifyPrijzen)
    End Sub

    ''' <summary>
    ''' May be called from a non-UI thread. In that case the same body is run on the UI thread
    ''' through a synchronous Invoke, and the early Return stops it from running a second time on
    ''' the calling thread. The two copies of the body are identical, so any change must be made in
    ''' both.
    ''' </summary>
    Private Sub NotifyViews(notifyKlanten As Boolean, notifyAccommodaties As Boolean, notifyActies As Boolean, notifyReserveringen As Boolean, notifyKosten As Boolean, notifyInstellingen As Boolean, notifyBetaalwijzen As Boolean, notifyVakanties As Boolean, notifyTouroperators As Boolean, notifyGebruikers As Boolean, notifyPrijzen As Boolean)
        If InvokeRequired Then
            Invoke(New MethodInvoker(
                   Sub()
                       ' The notify flags set by NotifyWijzigingen are cleared first, so the
                       ' list-wide Notify calls below run with notifications switched on.
                       AccommodatieLijstController.InstanceGet().DisableNotify = False
                       ActieLijstController.InstanceGet().DisableNotify = False
                       ReserveringLijstController.InstanceGet().DisableNotify = False
                       KostenLijstController.InstanceGet().DisableNotify = False
                       InstellingenBeheerController.InstanceGet().DisableNotify = False
                       BetaalwijzeLijstController.InstanceGet().DisableNotify = False
                       VakantieLijstController.InstanceGet().DisableNotify = False
                       TouroperatorLijstController.InstanceGet().DisableNotify = False
                       GebruikerLijstController.InstanceGet().DisableNotify = False
                       PrijsLijstController.InstanceGet().DisableNotify = False

                       If notifyKlanten Then
                           KlantLijstController.InstanceGet().Notify(KlantLijstController.InstanceGet().GetObservableObject, New ViewUpdateArgs(False, CrudActie.Alle, "Lijst klanten bijgewerkt", ""))
                       End If
                       If notifyAccommodaties Then
                           ' When reservations also changed, scheduler redraws are held back while
                           ' the accommodations are notified. The Finally block always clears the
                           ' hold and redraws once, even if Notify throws. If both flags are True,
                           ' the scheduler is redrawn here and again after the reservation
                           ' notification.
                           Try
                               If notifyReserveringen Then
                                   varReserveringenAccommodaties.DisableRefreshScheduler = True
                               End If
                               AccommodatieLijstController.InstanceGet().Notify(AccommodatieLijstController.InstanceGet().GetObservableObject, New ViewUpdateArgs(False, CrudActie.Alle, "Lijst accommodaties bijgewerkt", ""))
                           Finally
                               varReserveringenAccommodaties.DisableRefreshScheduler = False
                               varReserveringenAccommodaties.RefreshDataSchedulerControl()
                           End Try
                       End If
                       If notifyReserveringen Then
                           ' Scheduler redraws are held back during the reservation notification.
                           ' Exactly one explicit redraw follows in Finally, whether or not Notify
                           ' succeeds.
                           Try
                               varReserveringenAccommodaties.DisableRefreshScheduler = True
                               ReserveringLijstController.InstanceGet().Notify(ReserveringLijstController.InstanceGet().GetObservableObject, New ViewUpdateArgs(False, CrudActie.Alle, "Lijst reserveringen bijgewerkt", ""))
                           Finally
                               varReserveringenAccommodaties.DisableRefreshScheduler = False
                               varReserveringenAccommodaties.RefreshDataSchedulerControl()
                           End Try
                       End If

                       If notifyActies Then
                           ActieLijstController.InstanceGet().Notify(ActieLijstController.InstanceGet().GetObservableObject, New ViewUpdateArgs(False, CrudActie.Alle, "Lijst acties bijgewerkt", ""))
                       End If
                       If notifyKosten Then
                           KostenLijstController.InstanceGet().Notify()
                       End If
                       ' Changed settings can affect the scheduler colours, so they are reloaded
                       ' after the settings notification.
                       If notifyInstellingen Then
                           InstellingenBeheerController.InstanceGet.Notify()
                           varReserveringenAccommodaties.RefillColors()
                       End If
                       If notifyBetaalwijzen Then
                           ' For these controllers, passing Nothing together with CrudActie.Alle
                           ' notifies the whole list instead of a single record.
                           BetaalwijzeLijstController.InstanceGet().Notify(Nothing, CrudActie.Alle)
                       End If
                       If notifyVakanties Then
                           VakantieLijstController.InstanceGet.Notify(Nothing, CrudActie.Alle)
                       End If
                       If notifyTouroperators Then
                           TouroperatorLijstController.InstanceGet.Notify(Nothing, CrudActie.Alle)
                       End If
                       If notifyGebruikers Then
                           GebruikerLijstController.InstanceGet().Notify(Nothing, CrudActie.Alle)
                       End If
                       If notifyPrijzen Then
                           PrijsLijstController.InstanceGet.Notify(Nothing, CrudActie.Alle)
                       End If
                   End Sub))
            Return
        End If
        ' This is the same sequence as inside the Invoke block above, used when the method is
        ' already running on the UI thread.
        AccommodatieLijstController.InstanceGet().DisableNotify = False
        ActieLijstController.InstanceGet().DisableNotify = False
        ReserveringLijstController.InstanceGet().DisableNotify = False
        KostenLijstController.InstanceGet().DisableNotify = False
        InstellingenBeheerController.InstanceGet().DisableNotify = False
        BetaalwijzeLijstController.InstanceGet().DisableNotify = False
        VakantieLijstController.InstanceGet().DisableNotify = False
        TouroperatorLijstController.InstanceGet().DisableNotify = False
        GebruikerLijstController.InstanceGet().DisableNotify = False
        PrijsLijstController.InstanceGet().DisableNotify = False


        If notifyKlanten Then
            KlantLijstController.InstanceGet().Notify(KlantLijstController.InstanceGet().GetObservableObject, New ViewUpdateArgs(False, CrudActie.Alle, "Lijst klanten bijgewerkt", ""))
        End If
        If notifyAccommodaties Then
            ' This is the same hold-and-redraw pattern as in the invoked branch: with both flags
            ' set, the scheduler is redrawn once here and once more after the reservations are
            ' notified.
            Try
                If notifyReserveringen Then
                    varReserveringenAccommodaties.DisableRefreshScheduler = True
                End If
                AccommodatieLijstController.InstanceGet().Notify(AccommodatieLijstController.InstanceGet().GetObservableObject, New ViewUpdateArgs(False, CrudActie.Alle, "Lijst accommodaties bijgewerkt", ""))
            Finally
                varReserveringenAccommodaties.DisableRefreshScheduler = False
                varReserveringenAccommodaties.RefreshDataSchedulerControl()
            End Try
        End If
        If notifyReserveringen Then
            Try
                ' Redraws are held back during the reservation notification. Finally always clears
                ' the hold and performs one redraw.
                varReserveringenAccommodaties.DisableRefreshScheduler = True
                ReserveringLijstController.InstanceGet().Notify(ReserveringLijstController.InstanceGet().GetObservableObject, New ViewUpdateArgs(False, CrudActie.Alle, "Lijst reserveringen bijgewerkt", ""))
            Finally
                varReserveringenAccommodaties.DisableRefreshScheduler = False
                varReserveringenAccommodaties.RefreshDataSchedulerControl()
            End Try
        End If

        If notifyActies Then
            ActieLijstController.InstanceGet().Notify(ActieLijstController.InstanceGet().GetObservableObject, New ViewUpdateArgs(False, CrudActie.Alle, "Lijst acties bijgewerkt", ""))
        End If
        If notifyKosten Then
            KostenLijstController.InstanceGet().Notify()
        End If
        ' Reloads the scheduler colours after the settings notification, as in the invoked branch.
        If notifyInstellingen Then
            InstellingenBeheerController.InstanceGet.Notify()
            varReserveringenAccommodaties.RefillColors()
        End If
        If notifyBetaalwijzen Then
            BetaalwijzeLijstController.InstanceGet().Notify(Nothing, CrudActie.Alle)
        End If
        If notifyVakanties Then
            VakantieLijstController.InstanceGet.Notify(Nothing, CrudActie.Alle)
        End If
        If notifyTouroperators Then
            TouroperatorLijstController.InstanceGet.Notify(Nothing, CrudActie.Alle)
        End If
        If notifyGebruikers Then
            GebruikerLijstController.InstanceGet().Notify(Nothing, CrudActie.Alle)
        End If
        If notifyPrijzen Then
            PrijsLijstController.InstanceGet.Notify(Nothing, CrudActie.Alle)
        End If

    End Sub

    ''' <summary>
    ''' Warns the user to close the program first, and only then opens the installer download in the
    ''' browser. Any exception raised by either step is caught and discarded, so the click never
    ''' ends in an error dialog.
    ''' </summary>
    Private Sub btnLaatsteVersie_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnLaatsteVersie.ItemClick
        Try
            XtraMessageBox.Show(Me, "Let op! Sluit Garrofen af voordat u de installatie start.", "Garrofen afsluiten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            OpenWebpage("http://cdn.example/install/Setup.exe")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the status caption from any thread. When called off the UI thread, it marshals the
    ''' assignment through a synchronous Invoke and returns.
    ''' </summary>
    Private Sub SetStatusTekst(caption As String)
        If InvokeRequired Then
            Invoke(New MethodInvoker(
                   Sub()
                       StatusTekst.Caption = caption
                   End Sub))
            Return
        End If
        StatusTekst.Caption = caption
    End Sub

    ''' <summary>
    ''' Sets the caption, enabled state and visibility of btnUpdaten in one step, using the same
    ''' thread marshalling as SetStatusTekst.
    ''' </summary>
    Private Sub SetButton(caption As String, enabled As Boolean, visibility As BarItemVisibility)
        If InvokeRequired Then
            Invoke(New MethodInvoker(
                   Sub()
                       btnUpdaten.Caption = caption
                       btnUpdaten.Enabled = enabled
                       btnUpdaten.Visibility = visibility
                   End Sub))
            Return
        End If
        btnUpdaten.Caption = caption
        btnUpdaten.Enabled = enabled
        btnUpdaten.Visibility = visibility
    End Sub

    ''' <summary>
    ''' Prints an occupancy report for a single year. jaar starts at 0, and the input box uses the
    ''' mask "0000". After OK, an entry of 2024 gives an interval from New Date(2024, 1, 1) to New
    ''' Date(2024, 12, 31).
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick_1(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem3.ItemClick

        Dim jaar As Object = 0
        If frmInputbox.ShowInputBox(My.Resources.UIStrings.JaarOpgeven, My.Resources.UIStrings.GeefHetJaarOpVoorHetRapport, "0000", jaar) = DialogResult.OK Then
            Using report As New PrintBezetting
                ' The print adapter reads its data from the main scheduler control, so the report
                ' shows what that control holds.
                report.SchedulerAdapter = New SchedulerControlPrintAdapter(varReserveringenAccommodaties.SchedulerControl1)
                report.SchedulerAdapter.TimeInterval.Start = New Date(CInt(jaar), 1, 1)
                report.SchedulerAdapter.TimeInterval.End = New Date(CInt(jaar), 12, 31)
                ' The document is built before the preview tool is created, so the preview opens
                ' with pages that have already been generated.
                report.CreateDocument()
                Using printTool As New ReportPrintTool(report, False)
                    With printTool
                        ' Hides the quick access toolbar, puts in an empty 32 by 32 bitmap as the
                        ' application icon, and turns off form glass. The preview then opens as a
                        ' modal ribbon dialog, and both Using blocks dispose the tool and the
                        ' report after it closes.
                        .PreviewRibbonForm.RibbonControl.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
                        .PreviewRibbonForm.RibbonControl.ApplicationIcon = New Bitmap(32, 32)
                        .PreviewRibbonForm.AllowFormGlass = DefaultBoolean.False
                        .ShowRibbonPreviewDialog()
                    End With
                End Using
            End Using
        End If
    End Sub

    Private Sub BarButtonItem22_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem22.ItemClick
        ' The pivot form is shown modeless and is not disposed here. Its lifetime follows its own
        ' closing.
        Dim test As New frmPivot
        test.Show()
    End Sub

    Private Sub BarButtonItem23_ItemClick_1(sender As Object, e As ItemClickEventArgs) Handles btnSamenvoegen.ItemClick
        ' A modal dialog that is disposed when it closes. Nothing is refreshed afterwards in this
        ' handler.
        Using frm As New KlantenSamenvoegen
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnEindafrekening_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnEindafrekening.ItemClick
        Using frm As New frmBatchEindafrekening
            ' The result form is shown only when the batch dialog returns OK. frm.Result is read
            ' while frm is still inside its Using block.
            If frm.ShowDialog(Me) = DialogResult.OK Then
                Using frm2 As New frmBatchResult(frm.Result)
                    frm2.ShowDialog(Me)
                End Using
            End If
        End Using
    End Sub

    Private Sub btnNieuweEigenaar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuweEigenaar.ItemClick
        CreateEigenaar()
    End Sub

    Private Sub btnNieuweActie_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuweActie.ItemClick
        CreateActie()
    End Sub

    ''' <summary>
    ''' Applies the stored language setting to both the formatting culture and the UI culture. It
    ''' only affects the thread that calls it.
    ''' </summary>
    Private Shared Sub SetTaal()
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(My.Settings.Taal)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(My.Settings.Taal)
    End Sub

    ''' <summary>
    ''' This and the next three handlers store a culture name and save the settings at once. They do
    ''' not change the running culture, so the choice only takes effect when SetTaal next runs. Each
    ''' confirmation message is written in the newly chosen language.
    ''' </summary>
    Private Sub BarButtonItem25_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem25.ItemClick
        My.Settings.Taal = "nl-NL"
        My.Settings.Save()
        XtraMessageBox.Show(Me, "Start het programma opnieuw op om deze instellingen toe te passen.")
    End Sub

    Private Sub BarButtonItem26_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem26.ItemClick
        My.Settings.Taal = "de"
        My.Settings.Save()
        XtraMessageBox.Show(Me, "Bitte starten Sie Garrofen neu, um die Einstellungen zu übernehmen.")
    End Sub

    Private Sub BarButtonItem7_ItemClick_1(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem7.ItemClick
        My.Settings.Taal = "fr"
        My.Settings.Save()
        XtraMessageBox.Show(Me, "Veuillez redémarrer Garrofen pour appliquer les paramètres.")
    End Sub

    Private Sub BarButtonItem14_ItemClick_1(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem14.ItemClick
        My.Settings.Taal = "en"
        My.Settings.Save()
        XtraMessageBox.Show(Me, "Please restart Garrofen to apply the settings.")
    End Sub

    ''' <summary>
    ''' Ignored while varInitialising is set. Otherwise the chosen date is saved as a setting,
    ''' copied to the shared LastDate, and the whole reservation list is notified so it reloads from
    ''' that date.
    ''' </summary>
    Private Sub cmbToonReserveringenVanaf_EditValueChanged(sender As Object, e As EventArgs) Handles cmbToonReserveringenVanaf.EditValueChanged
        If Not varInitialising Then
            My.Settings.ReserveringenVanaf = CDate(cmbToonReserveringenVanaf.EditValue)
            ReserveringLijstController.LastDate = My.Settings.ReserveringenVanaf
            ReserveringLijstController.InstanceGet().Notify(Nothing, CrudActie.Alle)
        End If
    End Sub

    ''' <summary>
    ''' BarButtonItem16 is shown only when Ctrl is held down at the moment the menu opens. In every
    ''' other case it is hidden.
    ''' </summary>
    Private Sub mnuWeb_BeforePopup(sender As Object, e As CancelEventArgs) Handles mnuWeb.BeforePopup
        If (Not My.Computer.Keyboard.CtrlKeyDown) Then
            BarButtonItem16.Visibility = BarItemVisibility.Never
        Else
            BarButtonItem16.Visibility = BarItemVisibility.Always
        End If
    End Sub

    Private Sub btnMailing_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnMailing.ItemClick
        ' Opens the mailing dialog modally and disposes it when it closes.
        Using frm As New frmMailingVersturen
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Does nothing while varInitialising is set. When the selection dialog returns OK, the whole
    ''' reservation list is notified and a confirmation is shown. Any exception is shown with its
    ''' full text in an error box.
    ''' </summary>
    Private Sub btnIndelingOptimaliseren_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnIndelingOptimaliseren.ItemClick
        If Not varInitialising Then
            Try
                Using frmReserveringenHerindelenSelectie As New frmReserveringenHerindelenSelectie
                    If frmReserveringenHerindelenSelectie.ShowDialog(Me) = DialogResult.OK Then
                        ReserveringLijstController.InstanceGet().Notify(Nothing, CrudActie.Alle)
                        XtraMessageBox.Show(Me, My.Resources.UIStrings.ReserveringenIngedeeld, My.Resources.UIStrings.Indelingbijgewerkt, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End Using
            Catch e2 As Exception
                XtraMessageBox.Show(Me, e2.ToString, My.Resources.UIStrings.FoutOpgetreden, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub btnNieuweGebruiker_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuweGebruiker.ItemClick
        CreateGebruiker()
    End Sub

    ''' <summary>
    ''' Copies the focused report under a new name that the user enters. A node whose Tag is an
    ''' AnalyseType is copied by serializing the live report's layout in both binary and XML form.
    ''' Any other node's Tag is treated as an AnalyseItem, and the stored source analysis's layout
    ''' bytes are copied.
    ''' </summary>
    Private Sub btnRapportKopierenNaar_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnRapportKopierenNaar.ItemClick
        Dim naam As Object = String.Empty
        If frmInputbox.ShowInputBox(My.Resources.UIStrings.GeefNaamOp, My.Resources.UIStrings.GeefNieuweNaamOpVoorHetRapport, "", naam) = DialogResult.OK Then
            If TypeOf SavedFocused.Tag Is AnalyseType Then
                Dim rapport As XtraReport = GetReportByNode(SavedFocused)
                ' GetReportByNode may return Nothing. In that case nothing is saved, but the tree
                ' is still refilled and InitLicence still runs.
                If rapport IsNot Nothing Then
                    ' Two streams are used because SaveLayout and SaveLayoutToXml each write a
                    ' separate layout format, which are stored in Layout and LayoutXml.
                    Using streamLayout As New MemoryStream, streamLayout2 As New MemoryStream
                        rapport.SaveLayout(streamLayout)
                        rapport.SaveLayoutToXml(streamLayout2)
                        streamLayout.Position = 0
                        _rapportController.SaveAnalyse(New Analyse With {
                                                   .Naam = CStr(naam),
                                                   .Omschrijving = "",
                                                   .Type = CInt(SavedFocused.Tag),
                                                   .Layout = streamLayout.ToArray(),
                                                   .LayoutXml = streamLayout2.ToArray()
                                                   })
                    End Using
                End If
            Else
                ' The copy takes its Type from the stored source analysis, not from the tree node.
                Dim iAnalyse As AnalyseItem = DirectCast(SavedFocused.Tag, AnalyseItem)
                Dim bronAnalyse As Analyse = _rapportController.GetAnalyse(iAnalyse.ID)
                _rapportController.SaveAnalyse(New Analyse With {
                                                               .Naam = CStr(naam),
                                                               .Omschrijving = "",
                                                               .Type = bronAnalyse.Type,
                                                               .Layout = bronAnalyse.Layout,
                                                               .LayoutXml = bronAnalyse.LayoutXml
                                               })
            End If
            ' The tree is rebuilt so the new copy appears, followed by InitLicence. These same two
            ' calls also follow a deletion.
            ReFillReportsTree()
            InitLicence()
        End If
    End Sub

    ''' <summary>
    ''' Only stored analyses, whose Tag is an AnalyseItem, can be deleted. A focused AnalyseType
    ''' node, or no focused node at all, leaves everything unchanged.
    ''' </summary>
    Private Sub btnVerwijderRapport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVerwijderRapport.ItemClick
        If Not SavedFocused Is Nothing Then
            If TypeOf SavedFocused.Tag Is AnalyseItem Then
                Dim analyse As Analyse = _rapportController.GetAnalyse(DirectCast(SavedFocused.Tag, AnalyseItem).ID)
                _rapportController.DeleteAnalyse(analyse)
                ReFillReportsTree()
                InitLicence()
            End If
        End If
    End Sub

End Class
