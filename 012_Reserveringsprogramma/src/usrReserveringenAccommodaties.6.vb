' A user control shows reservations on a DevExpress scheduler, with accommodations as its
' resources, and observes lists of reservations, accommodations and holidays. This part holds the
' handlers behind its actions: opening a reservation dialog, switching appointment dragging on and
' off, adding, changing and removing accommodation blocks, filling short gaps between stays with
' blocks, and setting check-in, colour and flag. Most handlers read the scheduler's current
' selection and map the appointment or resource back to its bound object with GetObjectRow. They
' then call a controller, and the block handlers push the changed dates to the availability
' channels through an IUpdateChannelsHelper resolved from the root container. Errors are mostly
' reported in message boxes.
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Ui
Imports Garrofen.Shared
Imports Garrofen.Business.Interfaces.Helpers
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen
Imports Garrofen.UI.Dialogs
Imports Garrofen.Dto.Resources
Imports Unity

Partial Public Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Vakantie), ViewUpdateArgs)

    ''' <summary>
    ''' Opens a modal dialog for the reservation behind the first selected appointment, giving it a
    ''' controller already loaded with that reservation.
    ''' </summary>
    Private Sub OpenCAT(sender As Object, e As EventArgs)

        Try
            ' Only the first selected appointment counts; with none selected, indexing throws and
            ' the Catch below ends the handler.
            Dim apt = SchedulerControl1.SelectedAppointments(0)
            ' GetObjectRow maps the scheduler appointment back to the ReserveringLijstItem it was
            ' bound from, which supplies the ID to load.
            Dim item = CType(SchedulerStorage1.GetObjectRow(apt), ReserveringLijstItem)
            ' The controller is disposed only after the modal dialog returns, so the form can use
            ' it for its whole lifetime.
            Using controller As New ReserveringBeheerController()
                controller.Read(item.ID)

                Using frm As New Reserveringsprogramma.frmCatControl(controller)
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog(Me)
                End Using
            End Using
        Catch ex As Exception

        End Try

    End Sub

    'We keep track of drag-drop permission boolean in this one. When enabled, we also enable dragging between resources.
    ''' <summary>
    ''' Each call flips the state. The field starts False, so the first call enables editing.
    ''' </summary>
    Private Sub EnableDragDrop(sender As Object, e As EventArgs)
        _dragDropEnabled = Not _dragDropEnabled
        If (_dragDropEnabled) Then
            ' The three options always change together, so moving, moving to another accommodation
            ' and resizing are enabled or disabled as one set.
            Me.SchedulerControl1.OptionsCustomization.AllowAppointmentDrag = CType(5, UsedAppointmentType)
            Me.SchedulerControl1.OptionsCustomization.AllowAppointmentDragBetweenResources = CType(5, UsedAppointmentType)
            Me.SchedulerControl1.OptionsCustomization.AllowAppointmentResize = CType(5, UsedAppointmentType)
        Else
            Me.SchedulerControl1.OptionsCustomization.AllowAppointmentDrag = UsedAppointmentType.None
            Me.SchedulerControl1.OptionsCustomization.AllowAppointmentDragBetweenResources = UsedAppointmentType.None
            Me.SchedulerControl1.OptionsCustomization.AllowAppointmentResize = UsedAppointmentType.None
        End If
    End Sub

    ''' <summary>
    ''' Blocks the selected date range on every accommodation the active view shows, after asking
    ''' for a reason.
    ''' </summary>
    Private Sub BlockAllAccommodations(sender As Object, e As EventArgs)

        ' Passed to the input box and read back through ToString as the reason text for each
        ' block.
        Dim reasonobject As Object = ""
        If frmInputbox.ShowInputBox("Blokkering maken?", "Geef een reden in en klik op Ok om de periodes te blokkeren.", "", reasonobject) = DialogResult.OK Then
            Try
                Dim accommodationIDsToUpdate As New List(Of Integer)
                SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
                ' GetFilteredResources returns only the resources the view currently shows, so
                ' hidden accommodations are not blocked.
                Dim resources As ResourceBaseCollection = Me.SchedulerControl1.ActiveView.GetFilteredResources()
                For i As Integer = resources.Count - 1 To 0 Step -1
                    Dim resource = resources(i)
                    Dim accommodation As Accommodatie = CType(SchedulerStorage1.GetObjectRow(resource), Accommodatie)

                    ' The ID is recorded before the block is tried, so an accommodation whose
                    ' block failed is still refreshed in the second loop.
                    accommodationIDsToUpdate.Add(accommodation.ID)

                    Try
                        ' SelectedInterval.End lies at the start of the day after the last
                        ' selected day, so one day is subtracted to get an inclusive last day:
                        ' selecting the 1st to the 3rd gives Start on the 1st and End on the 4th,
                        ' and the block is stored from the 1st to the 3rd.
                        AccommodatieBeheerController.AddBlokkering(accommodation.ID, SchedulerControl1.SelectedInterval.Start, SchedulerControl1.SelectedInterval.End.AddDays(-1), reasonobject.ToString(), True)
                    Catch ex As Exception
                        XtraMessageBox.Show(Me, ex.Message)
                    End Try
                    ' DoEvents lets the wait form and the window repaint during the loop.
                    Windows.Forms.Application.DoEvents()
                Next

                ' Notifications go out only after all blocks have been added; each accommodation
                ' is fetched again so the notified object reflects its new blocks.
                For Each accId In accommodationIDsToUpdate
                    AccommodatieLijstController.InstanceGet().Notify(AccommodatieBeheerController.GetAccommodatie(accId), CrudActie.Update)
                    Windows.Forms.Application.DoEvents()
                Next
            Catch ex As Exception
                XtraMessageBox.Show(Me, ex.Message)
            Finally
                ' Finally closes the wait form whether or not an error occurred.
                SplashScreenManager.CloseForm(False)
            End Try
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Fills short gaps between consecutive reservations of each accommodation with blocks, using
    ''' the end date and night count chosen in frmAutomatischBlokkeren.
    ''' </summary>
    Private Sub BlockPeriodsAutomatic(sender As Object, e As EventArgs)

        If XtraMessageBox.Show(Me, "Weet u zeker dat u deze periode's wilt blokkeren?", "Blokkering maken?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                Dim accommodationIDsToUpdate As New List(Of Integer)
                Using frmBlokkeren As New frmAutomatischBlokkeren
                    frmBlokkeren.ShowDialog(Me)
                    ' Nothing is blocked unless the options dialog is confirmed with OK.
                    If frmBlokkeren.DialogResult = Windows.Forms.DialogResult.OK Then
                        SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
                        For Each accommodation In AccommodatieLijstController.InstanceGet().FetchAll()
                            ' Reservations from now up to the chosen date are fetched, and one is
                            ' kept only when its AccommodatieID list contains this accommodation,
                            ' because one reservation can list several accommodations.
                            Dim reserveringen = ReserveringLijstController.FetchAll(DateTime.Now, frmBlokkeren.dtTotEnMet.DateTime, Nothing).Where(Function(c As ReserveringLijstItem) c.AccommodatieID.Contains(accommodation.ID))
                            ' Sorting by arrival makes neighbours in the list consecutive stays,
                            ' so each gap lies between element i and element i + 1.
                            Dim qq = From c In reserveringen
                                     Order By c.Aankomstdatum
                            For i As Integer = 0 To qq.Count - 1
                                ' The i < Count - 1 guard leaves the last stay without a
                                ' successor. A gap is blocked only when it is at least one day and
                                ' shorter than the night count: with a departure on the 10th, the
                                ' next arrival on the 13th and 4 nights, the gap of 3 is blocked,
                                ' but with 3 nights it is not.
                                If i < qq.Count - 1 AndAlso DateDiff(DateInterval.Day, qq(i).Vertrekdatum, qq(i + 1).Aankomstdatum) > 0 AndAlso DateDiff(DateInterval.Day, qq(i).Vertrekdatum, qq(i + 1).Aankomstdatum) < CInt(frmBlokkeren.txtNachten.EditValue) Then
                                    'Blokkering toevoegen tussen reserveringen:
                                    AccommodatieBeheerController.AddBlokkering(accommodation.ID, qq(i).Vertrekdatum, qq(i + 1).Aankomstdatum, "", False)
                                    ' The block above runs from the departure date to the next
                                    ' arrival date as they are, with no day subtracted. An
                                    ' accommodation with several gaps is added once per gap, so it
                                    ' is notified that many times below.
                                    accommodationIDsToUpdate.Add(accommodation.ID)
                                    ' The availability push covers the whole window from now to
                                    ' the chosen date for this accommodation, not only the blocked
                                    ' gap.
                                    Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper).UpdateAvailabilityAsync(DateTime.Now, frmBlokkeren.dtTotEnMet.DateTime, accommodation.ID, accommodation.ID, UpdateType.Block)
                                End If
                            Next
                        Next

                    End If
                End Using

                ' Observers are notified after the dialog has closed and all gap blocks have been
                ' added.
                For Each accId In accommodationIDsToUpdate
                    AccommodatieLijstController.InstanceGet().Notify(AccommodatieBeheerController.GetAccommodatie(accId), CrudActie.Update)
                Next

            Catch ex As Exception
                XtraMessageBox.Show(Me, ex.Message)
            Finally
                SplashScreenManager.CloseForm(False)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Blocks the selected days on the selected accommodation with a reason that is asked for
    ''' first, then pushes the change to the availability channels.
    ''' </summary>
    Private Sub BlockPeriodWithName(sender As Object, e As EventArgs)
        Dim reasonobject As Object = ""
        If frmInputbox.ShowInputBox(ResourceStrings.AddReason, ResourceStrings.AddReasonForNewBlock, "", reasonobject) = DialogResult.OK Then
            ' SelectedResource is the accommodation row under the selection; GetObjectRow turns it
            ' back into the bound Accommodatie.
            Dim accommodation As Accommodatie = CType(SchedulerStorage1.GetObjectRow(SchedulerControl1.SelectedResource), Accommodatie)
            Try
                AccommodatieBeheerController.AddBlokkering(accommodation.ID, SchedulerControl1.SelectedInterval.Start, SchedulerControl1.SelectedInterval.End.AddDays(-1), reasonobject.ToString(), True)
                ' The channel update uses the unadjusted interval, whose End is the day after the
                ' stored last day.
                Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper).UpdateAvailabilityAsync(SchedulerControl1.SelectedInterval.Start, SchedulerControl1.SelectedInterval.End, accommodation.ID, accommodation.ID, UpdateType.Block)
            Catch ex As Exception
                XtraMessageBox.Show(Me, ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Behaves like BlockPeriodWithName, but asks for a yes/no confirmation and stores an empty
    ''' reason.
    ''' </summary>
    Private Sub BlockPeriod(sender As Object, e As EventArgs)
        If XtraMessageBox.Show(Me, "Weet u zeker dat u deze periode wilt blokkeren?", "Blokkering maken?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim accommodation As Accommodatie = CType(SchedulerStorage1.GetObjectRow(SchedulerControl1.SelectedResource), Accommodatie)
            Try
                AccommodatieBeheerController.AddBlokkering(accommodation.ID, SchedulerControl1.SelectedInterval.Start, SchedulerControl1.SelectedInterval.End.AddDays(-1), "", True)
                Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper).UpdateAvailabilityAsync(SchedulerControl1.SelectedInterval.Start, SchedulerControl1.SelectedInterval.End, accommodation.ID, accommodation.ID, UpdateType.Block)
            Catch ex As Exception
                XtraMessageBox.Show(Me, ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes the first block on the selected accommodation that overlaps the selected days, then
    ''' refreshes channel availability for the removed range.
    ''' </summary>
    Private Sub UnBlockPeriod(sender As Object, e As EventArgs)
        If XtraMessageBox.Show(Me, "Weet u zeker dat u deze blokkering wilt verwijderen?", "Blokkering verwijderen?", Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim accommodation As Accommodatie = CType(SchedulerStorage1.GetObjectRow(SchedulerControl1.SelectedResource), Accommodatie)
                ' Two ranges overlap when each one starts no later than the other ends.
                Dim blokkering As AccommodatieBlokkering = accommodation.AccommodatieBlokkering.FirstOrDefault(Function(b As AccommodatieBlokkering)
                                                                                                                   ' Day blocks (MetTijd False) compare dates only,
                                                                                                                   ' with the selection end moved back one day to the
                                                                                                                   ' last selected day: selecting the 5th alone gives
                                                                                                                   ' the 5th to the 5th, which overlaps a block from
                                                                                                                   ' the 3rd to the 5th.
                                                                                                                   If b.MetTijd = False Then
                                                                                                                       If SchedulerControl1.SelectedInterval.Start.Date <= b.TotEnMet AndAlso b.Vanaf <= SchedulerControl1.SelectedInterval.End.Date.AddDays(-1) Then
                                                                                                                           Return True
                                                                                                                       End If
                                                                                                                   End If
                                                                                                                   ' Timed blocks compare full date-times against the
                                                                                                                   ' raw selection using <=, so a block starting
                                                                                                                   ' exactly at the selection end still counts as
                                                                                                                   ' overlapping.
                                                                                                                   If b.MetTijd = True Then
                                                                                                                       If SchedulerControl1.SelectedInterval.Start <= b.TotEnMet AndAlso b.Vanaf <= SchedulerControl1.SelectedInterval.End Then
                                                                                                                           Return True
                                                                                                                       End If
                                                                                                                   End If

                                                                                                                   Return False
                                                                                                               End Function)
                ' When no block overlaps, nothing is removed and no message is shown.
                If Not blokkering Is Nothing Then
                    AccommodatieBeheerController.RemoveBlokkeringAndNotify(blokkering)

                    ' TotEnMet is the inclusive last day, so one day is added to give the update
                    ' the same end-after-last-day form that the block handlers pass.
                    Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper).UpdateAvailabilityAsync(blokkering.Vanaf, blokkering.TotEnMet.AddDays(1), accommodation.ID, accommodation.ID, UpdateType.Block)
                End If

            Catch ex As Exception
                XtraMessageBox.Show(Me, ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Edits the first block overlapping the selection, using the same overlap test as
    ''' UnBlockPeriod, in frmBlokkingAanpassen, then pushes availability over the old and new ranges
    ''' together.
    ''' </summary>
    Private Sub ChangeBlockPeriod(sender As Object, e As EventArgs)
        Try
            Dim accommodation As Accommodatie = CType(SchedulerStorage1.GetObjectRow(SchedulerControl1.SelectedResource), Accommodatie)
            Dim blokkering As AccommodatieBlokkering = accommodation.AccommodatieBlokkering.FirstOrDefault(Function(b As AccommodatieBlokkering)
                                                                                                               If b.MetTijd = False Then
                                                                                                                   If SchedulerControl1.SelectedInterval.Start.Date <= b.TotEnMet AndAlso b.Vanaf <= SchedulerControl1.SelectedInterval.End.Date.AddDays(-1) Then
                                                                                                                       Return True
                                                                                                                   End If
                                                                                                               End If
                                                                                                               If b.MetTijd = True Then
                                                                                                                   If SchedulerControl1.SelectedInterval.Start <= b.TotEnMet AndAlso b.Vanaf <= SchedulerControl1.SelectedInterval.End Then
                                                                                                                       Return True
                                                                                                                   End If
                                                                                                               End If

                                                                                                               Return False
                                                                                                           End Function)

            If blokkering Is Nothing Then Exit Sub
            ' The original bounds are kept before the dialog can change the block object.
            Dim vanaf As Date = blokkering.Vanaf
            Dim totenmet As Date = blokkering.TotEnMet
            If Not blokkering Is Nothing Then
                Using frm As New frmBlokkingAanpassen(blokkering)
                    If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Fields are copied onto the existing object only on OK; cancelling leaves
                        ' it untouched.
                        blokkering.Vanaf = CDate(frm.txtVanaf.EditValue)
                        blokkering.TotEnMet = CDate(frm.txtTotEnMet.EditValue)
                        blokkering.Reden = CStr(frm.txtReden.EditValue)
                        blokkering.MetTijd = frm.chkBlokkeringenMetTijd.Checked

                        AccommodatieBeheerController.ChangeBlokkeringAndNotify(blokkering)
                    End If
                End Using

                ' Widening to the union of the old and new ranges makes the channel update cover
                ' freed days as well as newly blocked ones: an old block from the 5th to the 8th
                ' and a new one from the 7th to the 10th give an update from the 5th to the 11th.
                If blokkering.Vanaf < vanaf Then
                    vanaf = blokkering.Vanaf
                End If
                If blokkering.TotEnMet > totenmet Then
                    totenmet = blokkering.TotEnMet
                End If

                ' This also runs after a cancel, and then covers only the original range.
                Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper).UpdateAvailabilityAsync(vanaf, totenmet.AddDays(1), accommodation.ID, accommodation.ID, UpdateType.Block)
            End If

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the check-in state of the first selected reservation from the Boolean carried in the
    ''' menu item's Tag, then saves and redraws.
    ''' </summary>
    Private Sub SetCheckin(sender As Object, e As EventArgs)
        Try
            If SchedulerControl1.SelectedAppointments.Count = 0 Then Exit Sub
            Dim menuItem As DevExpress.XtraScheduler.SchedulerMenuItem = sender
            ' An untagged menu item does nothing here.
            If menuItem.Tag Is Nothing Then Exit Sub
            Dim apt = SchedulerControl1.SelectedAppointments(0)
            Dim item = CType(SchedulerStorage1.GetObjectRow(apt), ReserveringLijstItem)
            Using controller As New ReserveringBeheerController()
                controller.Read(item.ID)
                ' The callback shows the controller's message in a Yes/No box about the previous
                ' guest not having checked out, and returns True only for Yes.
                controller.WijzigIngechecked(CBool(menuItem.Tag), Function(s)
                                                                     Return XtraMessageBox.Show(Me, s, "Vorige gast nog niet uitgechecked", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes
                                                                 End Function)
                controller.Update(UpdateCheckAction.Nothing, True, True, False)
            End Using
            ' Invalidate repaints the scheduler so the appointment shows its new state.
            Me.SchedulerControl1.Invalidate()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, ResourceStrings.LastCustomerNotcheckedOutYet, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the colour of the first selected reservation from the integer in the menu item's Tag,
    ''' then saves it.
    ''' </summary>
    Private Sub SetColor(sender As Object, e As EventArgs)
        Try
            If SchedulerControl1.SelectedAppointments.Count = 0 Then Exit Sub
            Dim menuItem As DevExpress.XtraScheduler.SchedulerMenuItem = sender
            Dim apt = SchedulerControl1.SelectedAppointments(0)
            Dim item = CType(SchedulerStorage1.GetObjectRow(apt), ReserveringLijstItem)
            Using controller As New ReserveringBeheerController()
                controller.Read(item.ID)
                ' An untagged item passes Nothing instead of going through CInt, which would turn
                ' Nothing into 0.
                If menuItem.Tag Is Nothing Then
                    controller.WijzigKleur(Nothing)
                Else
                    controller.WijzigKleur(CInt(menuItem.Tag))
                End If
                controller.Update(UpdateCheckAction.Nothing, True, True, False)
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.BlokkeringNietOpgeheven, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Works like SetColor but changes the flag, with the same Tag handling: an integer, or Nothing
    ''' for an untagged item.
    ''' </summary>
    Private Sub SetFlag(sender As Object, e As EventArgs)
        Try
            If SchedulerControl1.SelectedAppointments.Count = 0 Then Exit Sub
            Dim menuItem As DevExpress.XtraScheduler.SchedulerMenuItem = sender
            Dim apt = SchedulerControl1.SelectedAppointments(0)
            Dim item = CType(SchedulerStorage1.GetObjectRow(apt), ReserveringLijstItem)
            Using controller As New ReserveringBeheerController()
                controller.Read(item.ID)
                If menuItem.Tag Is Nothing Then
                    controller.WijzigVlag(Nothing)
                Else
                    controller.WijzigVlag(CInt(menuItem.Tag))
                End If
                controller.Update(UpdateCheckAction.Nothing, True, True, False)
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.BlokkeringNietOpgeheven, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
End Class
