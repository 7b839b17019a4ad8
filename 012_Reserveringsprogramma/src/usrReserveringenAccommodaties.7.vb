' Drives a planboard user control in which a DevExpress scheduler shows reservations as
' appointments, with one row (resource) per accommodation. Context-menu handlers copy, move or
' swap the selected reservation, and drag resizes go through EditAppointment. The copy and move
' paths check two permissions, then ask for confirmation when the target date is blocked. Changes
' are applied through a modal frmReservering dialog or ReserveringBeheerController, not by the
' scheduler itself. Loading is debounced: FetchAppointments restarts a one-shot timer, and
' HandleDebouncedFetch reloads only when the interval or the first or last visible row differs
' from the values stored in lastFetchedInterval, oldFirstVisibleId and oldLastVisibleId. Resetting
' those fields together with cache makes the next fetch reload; Option Compare Text makes string
' "=" tests, such as the skin names, case-insensitive.
Option Compare Text

Imports System.Threading
Imports Garrofen.Data
Imports Garrofen.Dto.Resources
Imports Garrofen.Data.Models
Imports Garrofen.GatewayInterfaces
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Planbord
Imports Garrofen.Utils
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Drawing

Partial Public Class usrReserveringenAccommodaties
	Inherits System.Windows.Forms.UserControl


	''' <summary>
	''' Context-menu handler: the clicked item's Tag carries the target Accommodatie, and only the
	''' first selected appointment is used; the reservation is read into a dialog, copied onto that
	''' accommodation and shown modally.
	''' </summary>
	Private Sub CopyTo(ByVal sender As Object, ByVal e As EventArgs)
		Try
			If (SchedulerControl1.SelectedAppointments.Count = 0) Then
				Exit Sub
			End If

			' Both permission checks must pass; a refusal ends the handler without any message.
			If (Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen")) Then
				Exit Sub
			End If

			If (Not GebruikerBeheerController.ActieToegestaanV2("_Reservations")) Then
                Exit Sub
            End If

			Dim menuItem = CType(sender, SchedulerMenuItem)
			Dim source As Appointment = SchedulerControl1.SelectedAppointments.Item(0)
			Dim accommodatie As Accommodatie = CType(menuItem.Tag, Accommodatie)

			' A blocking matches when the appointment's start date lies within Vanaf..TotEnMet
			' inclusive, comparing the date part only; e.g. a blocking from 1 to 5 June matches an
			' appointment starting 5 June at 14:00, because Start.Date is 5 June.
			Dim blokkering = accommodatie.AccommodatieBlokkering.FirstOrDefault(Function(b)
																					 Dim result As Boolean
																					 result = b.Vanaf <= source.Start.Date And b.TotEnMet >= source.Start.Date
																					 Return result
																				 End Function)

			If (blokkering IsNot Nothing) Then
				' A blocked date does not stop the copy: answering Yes continues, and only No
				' cancels.
				If (XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.DezeDatumValtInEenGeblokkeerdePeriodeX0Wee, blokkering.Reden), "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No) Then
					Exit Sub
				End If
			End If

			' GetObjectRow returns the data object bound behind the appointment; the cast relies
			' on appointments being bound to ReserveringLijstItem rows.
			Dim reservering As ReserveringLijstItem = CType(SchedulerStorage1.GetObjectRow(source), ReserveringLijstItem)

			' Using disposes the dialog once ShowDialog returns.
			Using frmReservering1 As frmReservering = New frmReservering()
				frmReservering1.Read(reservering.ID, Nothing)
				frmReservering1.Copy(accommodatie.ID)
				frmReservering1.ShowDialog(Me)
			End Using

		Catch ex As Exception
			' Any failure on the way, including casts and lookups, is reported as a message rather
			' than thrown to the scheduler.
			XtraMessageBox.Show(Me, ex.Message, "Copy niet gelukt", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try

	End Sub

	''' <summary>
	''' Context-menu handler whose Tag is an (Integer, Integer) tuple; it passes the reservation ID,
	''' Item1, the appointment's current resource ID and Item2 to SwapAccommodationsOfReservations
	''' in that order.
	''' </summary>
	Private Sub ChangeWith(ByVal sender As Object, ByVal e As EventArgs)
		Try
			If (SchedulerControl1.SelectedAppointments.Count = 0) Then
				Exit Sub
			End If

			Dim menuItem = CType(sender, SchedulerMenuItem)

			Dim source As Appointment = SchedulerControl1.SelectedAppointments.Item(0)
			Dim target As (Integer, Integer) = CType(menuItem.Tag, (Integer, Integer))

			Dim reservering As ReserveringLijstItem = CType(SchedulerStorage1.GetObjectRow(source), ReserveringLijstItem)

			Using c As ReserveringBeheerController = New ReserveringBeheerController()
				' ResourceId is cast to Integer, so the resource IDs of this scheduler must be
				' integer accommodation IDs.
				c.SwapAccommodationsOfReservations(reservering.ID, target.Item1, CType(source.ResourceId, Integer), target.Item2)
			End Using

		Catch ex As Exception
			XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.BlokkeringNietOpgeheven, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub


	''' <summary>
	''' Same flow as CopyTo, but the dialog is asked to change the accommodation from the
	''' appointment's current resource to the chosen one, with Nothing for both dates so the period
	''' stays as read.
	''' </summary>
	Private Sub MoveTo(ByVal sender As Object, ByVal e As EventArgs)
		Try
			If (SchedulerControl1.SelectedAppointments.Count = 0) Then
				Exit Sub
			End If

			If (Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen")) Then
				Exit Sub
			End If

			If (Not GebruikerBeheerController.ActieToegestaanV2("_Reservations")) Then
                Exit Sub
            End If

			Dim menuItem = CType(sender, SchedulerMenuItem)
			Dim source As Appointment = SchedulerControl1.SelectedAppointments.Item(0)
			Dim accommodatie As Accommodatie = CType(menuItem.Tag, Accommodatie)

			Dim blokkering = accommodatie.AccommodatieBlokkering.FirstOrDefault(Function(b)
																					 Dim result As Boolean
																					 result = b.Vanaf <= source.Start.Date And b.TotEnMet >= source.Start.Date
																					 Return result
																				 End Function)

			If (blokkering IsNot Nothing) Then
				If (XtraMessageBox.Show(Me, String.Format(ResourceStrings.ThisDateIsBlockedAreYouSureQ, blokkering.Reden), "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No) Then
					Exit Sub
				End If
			End If

			Dim reservering As ReserveringLijstItem = CType(SchedulerStorage1.GetObjectRow(source), ReserveringLijstItem)

			Using frmReservering1 As frmReservering = New frmReservering()
				frmReservering1.Read(reservering.ID, Nothing)
				frmReservering1.ChangeAccommodatie(CInt(source.ResourceId), accommodatie.ID, Nothing, Nothing)
				frmReservering1.ShowDialog(Me)
			End Using

		Catch ex As Exception
			XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.BlokkeringNietOpgeheven, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub
#Region "Public Methods"

	''' <summary>
	''' Perform cleanup activities.
	''' </summary>
	''' <param name="disposing">True if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(disposing As Boolean)
		' The dock and tab layouts are stored under the same registry key before the base
		' disposal; any save error is swallowed, and Finally still runs the base Dispose.
		Try
			DockManager1.SaveLayoutToRegistry("Software\Garrofen\" & "Reserveringen" & "\" & "\" & "v4")
			TabbedView1.SaveLayoutToRegistry("Software\Garrofen\" & "Reserveringen" & "\" & "\" & "v4")
		Catch
		Finally
			MyBase.Dispose(disposing)
		End Try
		' The cached images are released only on an explicit dispose, and only when the designer
		' container exists.
		If disposing AndAlso (components IsNot Nothing) Then
			components.Dispose()
			_image?.Dispose()
			_image1?.Dispose()
			_image11?.Dispose()
			_image12?.Dispose()
			_image13?.Dispose()
			_image2?.Dispose()
			_image3?.Dispose()
			_image4?.Dispose()
			_image5?.Dispose()
			_image6?.Dispose()
		End If
	End Sub

#End Region

#Region "Form Events"
	''' <summary>
	''' The flag is set while the scheduler itself writes the date, so that write does not bounce
	''' back into GoToDate.
	''' </summary>
	Private Sub cmbDatum_EditValueChanged(sender As Object, e As EventArgs) Handles cmbDatum.EditValueChanged
		If varInVisibleIntervalChanged Then Exit Sub

		Try
			' The editor shows the scheduler start plus one day, so going to the chosen date minus
			' one keeps both in step: choosing 10 March moves the start to 9 March, and
			' VisibleIntervalChanged writes 10 March back.
			SchedulerControl1.GoToDate(CDate(cmbDatum.EditValue).AddDays(-1))
		Catch ex As Exception
			' Conversion or range errors from an empty or invalid editor value are ignored and
			' leave the view where it is.
			Exit Sub
		End Try

	End Sub

	''' <summary>
	''' Finally clears the guard even when setting EditValue throws, so later user edits still
	''' navigate.
	''' </summary>
	Private Sub SchedulerControl1_VisibleIntervalChanged(sender As Object, e As EventArgs) Handles SchedulerControl1.VisibleIntervalChanged
		varInVisibleIntervalChanged = True
		Try
			cmbDatum.EditValue = SchedulerControl1.Start.AddDays(1)
		Finally
			varInVisibleIntervalChanged = False
		End Try
	End Sub

    Private Sub RepositoryItemButtonEdit1_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles RepositoryItemButtonEdit1.ButtonClick
        OpenReserveringByTextbox(CType(sender, ButtonEdit))
    End Sub

    ''' <summary>
    ''' Bound to KeyDown despite its name; only Enter triggers the lookup.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit1_KeyUp(sender As Object, e As KeyEventArgs) Handles RepositoryItemButtonEdit1.KeyDown
        If e.KeyCode = Keys.Enter Then
            OpenReserveringByTextbox(CType(sender, ButtonEdit))
        End If
    End Sub


    ''' <summary>
    ''' Reads the editor value as a reservation number and looks up its ID; an ID below 1 means not
    ''' found, and the first open form becomes the owner of the opened reservation.
    ''' </summary>
    Private Shared Sub OpenReserveringByTextbox(editor As ButtonEdit)
        Try
            Dim id As Integer
            id = ReserveringLijstController.FetchIDByReserveringNummer(CInt(editor.EditValue))
            If id < 1 Then
                XtraMessageBox.Show(My.Resources.UIStrings.ReserveringNietGevonden, My.Resources.UIStrings.NietGevonden, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            usrReservering.OpenByID(id, My.Application.OpenForms.Item(0))
        Catch ex As Exception
            ' A non-numeric entry fails in CInt and lands here, giving the same not-found message
            ' as an unknown number.
            XtraMessageBox.Show(My.Resources.UIStrings.ReserveringNietGevonden, My.Resources.UIStrings.NietGevonden, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup by invoice number; it is an instance method because its messages are owned by
    ''' this control.
    ''' </summary>
    Private Sub OpenFactuurByTextbox(editor As ButtonEdit)
        Try
            Dim id As Integer
            id = ReserveringLijstController.FetchIDByFactuurnummer(CInt(editor.EditValue))
            If id < 1 Then
                XtraMessageBox.Show(Me, My.Resources.UIStrings.ReserveringNietGevonden, My.Resources.UIStrings.NietGevonden, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            usrReservering.OpenByID(id, My.Application.OpenForms.Item(0))
        Catch ex As Exception
            XtraMessageBox.Show(Me, My.Resources.UIStrings.ReserveringNietGevonden, My.Resources.UIStrings.NietGevonden, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub RepositoryItemButtonEdit2_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles RepositoryItemButtonEdit2.ButtonClick
        OpenFactuurByTextbox(CType(sender, ButtonEdit))
    End Sub

    Private Sub RepositoryItemButtonEdit2_KeyUp(sender As Object, e As KeyEventArgs) Handles RepositoryItemButtonEdit2.KeyDown
        If e.KeyCode = Keys.Enter Then
            OpenFactuurByTextbox(CType(sender, ButtonEdit))
        End If
    End Sub

    ''' <summary>
    ''' Does nothing during initialisation (varInit). When called off the UI thread, such as from
    ''' the debounce timer, Invoke runs the refresh synchronously on the UI thread, and exceptions
    ''' from that path reach the caller.
    ''' </summary>
    Public Sub RefreshDataSchedulerControl()
		If varInit Then
			Exit Sub
		End If

		If (Me.InvokeRequired) Then

			Me.Invoke(New RefreshSchedulerControl(
					  Sub()
						  SchedulerControl1.BeginUpdate()
						  SchedulerControl1.RefreshData()
						  SchedulerControl1.EndUpdate()
					  End Sub))
			Exit Sub
		End If
		Try
			' BeginUpdate and EndUpdate bracket the refresh so the scheduler redraws once; errors
			' on the UI-thread path are swallowed.
			SchedulerControl1.BeginUpdate()
			SchedulerControl1.RefreshData()
			SchedulerControl1.EndUpdate()
		Catch
		End Try
	End Sub

	''' <summary>
	''' Builds hover tips: a time cell shows its long date, prefixed with the blocking reason when
	''' the cell's accommodation is blocked at the cell start. A day header shows a holiday caption
	''' with the user icon, or the plain caption with the information icon.
	''' </summary>
	Private Sub ToolTipController1_GetActiveObjectInfo(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
		Dim hitInfo As SchedulerHitInfo = SchedulerControl1.ActiveView.ViewInfo.CalcHitInfo(e.ControlMousePosition, False)
		If hitInfo.HitTest = SchedulerHitTest.Cell Then
			Dim info As TimeCell = CType(hitInfo.ViewInfo, TimeCell)
			e.SelectedObject = info

			Dim accommodatie As Accommodatie
			accommodatie = CType(SchedulerStorage1.GetObjectRow(info.Resource), Accommodatie)
			If accommodatie Is Nothing Then
				e.Info = New ToolTipControlInfo(info, info.Interval.Start.ToString("D"))
			Else
				' Unlike the menu handlers, this compares against the cell's start including its
				' time, with short-circuit AndAlso.
				Dim blokkering As AccommodatieBlokkering = accommodatie.AccommodatieBlokkering.FirstOrDefault(Function(b) (b.Vanaf <= info.Interval.Start AndAlso
																					  b.TotEnMet >= info.Interval.Start))
				If blokkering Is Nothing Then
					e.Info = New ToolTipControlInfo(info, info.Interval.Start.ToString("D"))
				Else
					e.Info = New ToolTipControlInfo(info, "Geblokkeerd vanwege " & "'" & blokkering.Reden & "'" & Environment.NewLine & info.Interval.Start.ToString("D"))
				End If
			End If
			e.Info.ImmediateToolTip = True
			e.Info.ToolTipLocation = ToolTipLocation.BottomRight

		ElseIf hitInfo.HitTest = SchedulerHitTest.HorizontalScaleHeader Then

			Dim info As TimeScaleHeader = TryCast(hitInfo.ViewInfo, TimeScaleHeader)

			If TypeOf info.Scale Is TimeScaleDay Then
				If IsHoliday(info.Interval.Start) Then
					Dim caption As String = _holidayScaleHelper.FormatCaption(info.Interval.Start, info.Interval.Start)
					e.Info = New ToolTipControlInfo(info, caption, True, ToolTipIconType.User)
				Else
					e.Info = New ToolTipControlInfo(info, info.Caption, True, ToolTipIconType.Information)
				End If
			End If
		End If
	End Sub

	Private Sub ToolTipController1_BeforeShow(sender As Object, e As ToolTipControllerShowEventArgs) Handles ToolTipController1.BeforeShow
		' Holiday header tips ask for the user icon in GetActiveObjectInfo; they show the palm.
		If e.IconType = ToolTipIconType.User Then
			e.Image = My.Resources.palm
		End If
	End Sub

	''' <summary>
	''' Runs the control's own deletion and then cancels the scheduler's, so the storage never
	''' removes the appointment itself; the refresh then shows the result from the data.
	''' </summary>
	Private Sub SchedulerStorage1_AppointmentDeleting(sender As Object, e As PersistentObjectCancelEventArgs) Handles SchedulerStorage1.AppointmentDeleting
		DeleteSelectedAppointment()
		e.Cancel = True
		RefreshDataSchedulerControl()
	End Sub
#End Region

#Region "ContextMenu"
	Private Sub BarCheckItem1_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnAankomstdagen.CheckedChanged
		' _disableUpdateScheduler suppresses these handlers while the buttons are being set
		' programmatically.
		If _disableUpdateScheduler Then
			Exit Sub
		End If
		My.Settings.Aankomstdagen = btnAankomstdagen.Checked
		SchedulerControl1.Refresh()
	End Sub

	Private Sub btnWeken_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnWeken.CheckedChanged
		If _disableUpdateScheduler Then
			Exit Sub
		End If
		' Scale index 3 is toggled here; the Count check prevents an index error when fewer scales
		' exist. Its width is 76 pixels scaled for DPI, and "M" is the month-day pattern.
		If SchedulerControl1.TimelineView.Scales.Count > 3 Then
			Dim t As TimeScale = SchedulerControl1.TimelineView.Scales(3)
			t.Enabled = btnWeken.Checked
			t.Width = DrawingUtils.PixelsToScreen(76)

			t.DisplayFormat = "M"

			SchedulerControl1.Refresh()
		End If
	End Sub

	Private Sub btnDagen_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnDagen.CheckedChanged
		If _disableUpdateScheduler Then
			Exit Sub
		End If
		' Same pattern for scale index 4, which only changes visibility.
		If SchedulerControl1.TimelineView.Scales.Count > 4 Then
			Dim t As TimeScale = SchedulerControl1.TimelineView.Scales(4)
			t.Enabled = btnDagen.Checked
			SchedulerControl1.Refresh()
		End If
	End Sub
#End Region

#Region "Sleep/slepen"
	''' <summary>
	''' These three handlers permit every drag, within and between resources.
	''' </summary>
	Private Sub SchedulerControl1_AllowAppointmentDragBetweenResources(sender As Object, e As AppointmentOperationEventArgs) Handles SchedulerControl1.AllowAppointmentDragBetweenResources
		e.Allow = True
	End Sub

	Private Sub SchedulerControl1_AppointmentDrag(sender As Object, e As AppointmentDragEventArgs) Handles SchedulerControl1.AppointmentDrag
		e.Allow = True
	End Sub

	Private Sub SchedulerControl1_AllowAppointmentDrag(sender As Object, e As AppointmentOperationEventArgs) Handles SchedulerControl1.AllowAppointmentDrag
		e.Allow = True
	End Sub

	''' <summary>
	''' Ends at once when neither the times nor the resource changed. Without permission, it clears
	''' cache and sets the fetch markers to values no real fetch stores, so the next debounced fetch
	''' reloads and the visual change is undone.
	''' </summary>
	Private Sub EditAppointment(sourceTime As DateRange, editTime As DateRange, sourceId As Integer, editId As Integer, reservering As ReserveringLijstItem)

		If sourceTime.StartDate = editTime.StartDate AndAlso sourceTime.EndDate = editTime.EndDate AndAlso sourceId = editId Then Exit Sub

		If (Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen")) Then
			cache.Clear()
			lastFetchedInterval = New TimeInterval(Date.MinValue, Date.MinValue)
			oldFirstVisibleId = -1
			oldLastVisibleId = -1
			RefreshDataSchedulerControl()
			Exit Sub
		End If

		If (Not GebruikerBeheerController.ActieToegestaanV2("_Reservations")) Then
			cache.Clear()
			lastFetchedInterval = New TimeInterval(Date.MinValue, Date.MinValue)
			oldFirstVisibleId = -1
			oldLastVisibleId = -1
			RefreshDataSchedulerControl()
			Exit Sub
		End If

		Try
			Using frmReservering1 As frmReservering = New frmReservering()
				frmReservering1.Read(reservering.ID, Nothing)
				' ChangeAccommodatie gets the new resource and dates; only when it returns True is
				' the dialog shown. Anything but OK resets the cache and markers the same way, so
				' the board reloads the stored data.
				If frmReservering1.ChangeAccommodatie(sourceId, editId, editTime.StartDate, editTime.EndDate) Then
					If frmReservering1.ShowDialog(Me) <> DialogResult.OK Then
						cache.Clear()
						lastFetchedInterval = New TimeInterval(Date.MinValue, Date.MinValue)
						oldFirstVisibleId = -1
						oldLastVisibleId = -1
						RefreshDataSchedulerControl()
					End If
					Exit Sub
				End If
			End Using
		Catch ex As Exception
			XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.BlokkeringNietOpgeheven, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub

	''' <summary>
	''' Copies the source and edited values first, then BeginInvoke posts EditAppointment to run
	''' after this event returns, so the dialog does not open inside the scheduler's resize
	''' handling.
	''' </summary>
	Private Sub SchedulerControl1_AppointmentResized(sender As Object, e As AppointmentResizeEventArgs) Handles SchedulerControl1.AppointmentResized
		Dim sourceTime = New DateRange(e.SourceAppointment.Start, e.SourceAppointment.End, True)
		Dim editTime = New DateRange(e.EditedAppointment.Start, e.EditedAppointment.End, True)
		Dim sourceId = CInt(e.SourceAppointment.ResourceId)
		Dim editId = CInt(e.EditedAppointment.ResourceId)
		Dim reservering As ReserveringLijstItem = CType(SchedulerStorage1.GetObjectRow(e.EditedAppointment), ReserveringLijstItem)

		Me.BeginInvoke(New RefreshSchedulerControl(
						   Sub()
							   EditAppointment(sourceTime, editTime, sourceId, editId, reservering)
						   End Sub))

		' Marks the resize handled, so the data changes only through EditAppointment's dialog.
		e.Handled = True
	End Sub

#End Region

#Region "Overrides"
	Private Sub usrDownloadReserveringen_ActiveReserveringChanged(sender As Object, e As ReserveringChangedEventArgs) Handles usrDownloadReserveringen.ActiveReserveringChanged
		ActivateReservering(e.Reservering)
	End Sub

	''' <summary>
	''' Fits as many rows as the height allows: (Height − bar height − scaled
	''' DebounceIntervalMilliseconds) / row height, at least 1. E.g. 600, 40 and 200 with row height
	''' 28 give 12.86, which CInt rounds to 13, not 12.
	''' </summary>
	Private Sub RecountResources()
		' Without a parent the control is not laid out yet, so its height means nothing.
		If Me.SchedulerControl1.Parent Is Nothing Then
			Return
		End If
		Dim newPad As Integer = Me.DebounceIntervalMilliseconds
		Dim basisHoogte As Integer = GetBaseHeight()
		Dim aantalResources = Math.Max(CInt((Me.Height - Me.StandaloneBarDockControl1.Height - DrawingUtils.PixelsToScreen(newPad)) / basisHoogte), 1)
		If aantalResources = Me.SchedulerControl1.TimelineView.ResourcesPerPage Then
			Return
		End If
		' A new row count changes which accommodations are visible, so the cache and the first and
		' last row markers are reset, making the next fetch reload.
		SchedulerControl1.BeginUpdate()
		Me.SchedulerControl1.TimelineView.ResourcesPerPage = aantalResources
		cache.Clear()
		oldFirstVisibleId = -1
		oldLastVisibleId = -1
		SchedulerControl1.EndUpdate()
		Me.SchedulerControl1.Refresh()
	End Sub

	''' <summary>
	''' Row height by DPI scale and skin, where OldPlanboard gives taller rows; e.g. 1.25 scale,
	''' another skin and the new planboard give 33. Any other scale factor converts the 100% values
	''' with PixelsToScreen.
	''' </summary>
	Private Function GetBaseHeight() As Integer
		Dim basisHoogte As Integer
		If DevExpress.Skins.DpiProvider.Default.DpiScaleFactor = 1 Then
			If DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = "The Bezier" OrElse DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = "Blueprint" Then
				basisHoogte = If(My.Settings.OldPlanboard, 44, 32)
			Else
				basisHoogte = If(My.Settings.OldPlanboard, 40, 28)
			End If
		ElseIf DevExpress.Skins.DpiProvider.Default.DpiScaleFactor = 1.25 Then
			If DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = "The Bezier" OrElse DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = "Blueprint" Then
				basisHoogte = If(My.Settings.OldPlanboard, 50, 37)
			Else
				basisHoogte = If(My.Settings.OldPlanboard, 46, 33)
			End If
		ElseIf DevExpress.Skins.DpiProvider.Default.DpiScaleFactor = 1.5 Then
			If DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = "The Bezier" OrElse DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = "Blueprint" Then
				basisHoogte = If(My.Settings.OldPlanboard, 58, 42)
			Else
				basisHoogte = If(My.Settings.OldPlanboard, 52, 38)
			End If
		Else
			If DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = "The Bezier" OrElse DevExpress.LookAndFeel.UserLookAndFeel.Default.SkinName = "Blueprint" Then
				basisHoogte = DrawingUtils.PixelsToScreen(If(My.Settings.OldPlanboard, 44, 32))
			Else
				basisHoogte = DrawingUtils.PixelsToScreen(If(My.Settings.OldPlanboard, 40, 28))
			End If
		End If
		Return basisHoogte

	End Function
	''' <summary>
	''' A size change can alter how many rows fit, so the rows are recounted before the day width is
	''' set.
	''' </summary>
	Private Sub SchedulerControl1_SizeChanged(sender As Object, e As EventArgs) Handles SchedulerControl1.SizeChanged
		RecountResources()
		SetDayWidth()
	End Sub

	Private Function GetVisibleResources() As ResourceBaseCollection
		Try
			' Reads the timeline's non-public VisibleResources property by reflection; any failure
			' returns an empty collection, which HandleDebouncedFetch turns into IDs of -1.
			Return CType(SchedulerControl1.TimelineView.[GetType]().GetProperty("VisibleResources", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).GetValue(SchedulerControl1.TimelineView), ResourceBaseCollection)
		Catch
			Return New ResourceBaseCollection()
		End Try
	End Function

#End Region


	''' <summary>
	''' Loads nothing while the database is closed or no resources are bound.
	''' </summary>
	Private Sub SchedulerStorage1_FetchAppointments(sender As Object, e As FetchAppointmentsEventArgs) Handles SchedulerStorage1.FetchAppointments
		If Not DatabaseController.DatabaseOpen Then Exit Sub
		If SchedulerStorage1.Resources.DataSource Is Nothing Then Exit Sub


		' Each request disposes the pending timer and starts a new one-shot timer
		' (Timeout.Infinite period) carrying the interval. A burst of requests within
		' DebounceIntervalMilliseconds therefore ends in one load, for the last interval.
		debounceTimer?.Dispose()
		debounceTimer = New Timer(AddressOf HandleDebouncedFetch, e.Interval, DebounceIntervalMilliseconds, Timeout.Infinite)
	End Sub
    ''' <summary>
    ''' Runs when the debounce timer fires, on a thread-pool thread. When the requested interval or
    ''' the first and last visible rows differ from the last fetch, the bookings of the interval are
    ''' read and bound, and the scheduler is refreshed; otherwise nothing happens.
    ''' </summary>
    Private Sub HandleDebouncedFetch(state As Object)
        Dim interval = CType(state, TimeInterval)
        Dim resources = GetVisibleResources()
        ' With no visible rows both IDs become -1, so an empty view counts as a row set of its own
        ' in the comparison below.
        Dim firstId = If(resources.Count > 0, CInt(resources(0).Id), -1)
        Dim lastId = If(resources.Count > 0, CInt(resources(resources.Count - 1).Id), -1)
        If interval.Start = lastFetchedInterval.Start AndAlso interval.End = lastFetchedInterval.End AndAlso firstId = oldFirstVisibleId AndAlso lastId = oldLastVisibleId Then Return
        ' The markers are stored before loading, so a repeat request for the same view that fires
        ' during the load returns at the comparison above.
        lastFetchedInterval = New TimeInterval(interval.Start, interval.End)
        oldFirstVisibleId = firstId
        oldLastVisibleId = lastId
        ' The cache is cleared before the new data is bound, so nothing from the previous interval
        ' or row set is mixed in.
        cache.Clear()
        ' FetchAll loads the reservations from the interval start to its end, with Nothing as its
        ' third argument.
        SetDatasource(ReserveringLijstController.FetchAll(interval.Start, interval.End, Nothing))
        ' This runs on a thread-pool thread, so the refresh goes through
        ' RefreshDataSchedulerControl's Invoke path.
        RefreshDataSchedulerControl()
    End Sub
End Class
