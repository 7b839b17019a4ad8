' Drives the reservation planning board's scheduler and its side tabs. InitLicense decides which
' tabs and editing options a user gets from licensed modules and permissions. Setting IsObject or
' ReservationGroup reapplies the timeline layout and resets the fetch cache fields before asking
' the storage to refresh; IsObject also reloads the resource list. Both setters raise varInit for
' the duration and lower it in Finally, even on failure. The scheduler event handlers colour each
' appointment from a colour scheme that GetColors caches, keep resized appointments on their
' original times of day, and paint holiday headers via IsHoliday. Option Compare Text makes the
' string equality tests below, such as on colour row types and the scale name, ignore case.
Option Compare Text

Partial Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Applies licence- and permission-dependent UI: weekend days, the filter button, which tabs
    ''' are shown, and disabled appointment dragging and resizing. Any exception is caught and
    ''' discarded, so steps that already ran stay in effect.
    ''' </summary>
    Public Sub InitLicense()
        Try
            ' Batches the tab additions and removals below so the tabbed view lays out once, at
            ' EndUpdate.
            Me.TabbedView1.BeginUpdate()
            ' Adds the configured weekend days to the scheduler's WorkDays; a Weekend value
            ' outside the three cases adds nothing. Unlike in the ReservationGroup setter, the
            ' collection is not cleared first.
            Select Case Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().Weekend
                Case Garrofen.Data.Models.Weekend.FriSat
                    SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Friday)
                    SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Saturday)
                Case Garrofen.Data.Models.Weekend.SatSun
                    SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Saturday)
                    SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Sunday)
                Case Garrofen.Data.Models.Weekend.FriSatSun
                    SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Friday)
                    SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Saturday)
                    SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Sunday)
            End Select

            ' The filter button is offered only with the ChannelManager module; hiding it also
            ' unchecks it, so no filter stays active while invisible.
            If Not LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.ChannelManager) Then
                btnFilter.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                btnFilter.Checked = False
            Else
                btnFilter.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If

            'ChannelReservations
            Dim featureFlagValidator = Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IFeatureFlagValidator)()

            ' The channel reservations tab needs any one of five channel-related modules plus both
            ' the legacy and the V2 permission; failing either condition removes the tab.
            If (LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.ChannelSync) OrElse LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.ChannelConnect) OrElse LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.SynX) OrElse LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.ReservationPush) OrElse LicentiecodeController.IsModuleActive(Garrofen.Business.Interfaces.GarrofenModule.Logies)) Then
                If (GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen") AndAlso GebruikerBeheerController.ActieToegestaanV2("_ChannelReservations")) Then
                    Me.TabbedView1.Documents.Add(ChannelReservations)
                Else
                    Me.TabbedView1.Documents.Remove(ChannelReservations)
                End If
            Else
                Me.TabbedView1.Documents.Remove(ChannelReservations)
            End If

            'Reserveringen
            If (GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Reservations")) Then
                ' The reservations tab follows the same two-permission rule. The Contains check
                ' avoids adding it twice when InitLicense runs again, and the right-hand hide
                ' container is shown or hidden together with the tab.
                If Not Me.TabbedView1.Documents.Contains(Reserveringen) Then
                    Me.TabbedView1.Documents.Add(Reserveringen)
                End If

                hideContainerRight.Visible = True
            Else
                Me.TabbedView1.Documents.Remove(Reserveringen)
                hideContainerRight.Visible = False
            End If

            'Gasten
            If (Not GebruikerBeheerController.ActieToegestaan("Planbord.Klanten") OrElse Not GebruikerBeheerController.ActieToegestaanV2("_Guests")) Then
                ' The guests, prices and tasks tabs are removed when either permission is missing
                ' and added back only when absent, so repeated calls keep one copy of each.
                Me.TabbedView1.Documents.Remove(Gasten)
            ElseIf Not Me.TabbedView1.Documents.Contains(Gasten) Then
                Me.TabbedView1.Documents.Add(Gasten)
            End If

            'BeheerPrijzen
            If (Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Prijzen") OrElse Not GebruikerBeheerController.ActieToegestaanV2("_Prices")) Then
                Me.TabbedView1.Documents.Remove(PrijzenBeheerTab)
            ElseIf Not Me.TabbedView1.Documents.Contains(PrijzenBeheerTab) Then
                Me.TabbedView1.Documents.Add(PrijzenBeheerTab)
            End If

            'BeheerTaken
            If (Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Taken") OrElse Not GebruikerBeheerController.ActieToegestaanV2("_Tasks")) Then
                Me.TabbedView1.Documents.Remove(Takenlijst)
            ElseIf Not Me.TabbedView1.Documents.Contains(Takenlijst) Then
                Me.TabbedView1.Documents.Add(Takenlijst)
            End If

            'Berichten
            Me.TabbedView1.Documents.Remove(documentBerichten)

            ' Turns off drag-and-drop in both the local flag and the scheduler's drag,
            ' cross-resource drag and resize options, whatever the licence.
            _dragDropEnabled = False
            SchedulerControl1.OptionsCustomization.AllowAppointmentDrag = DevExpress.XtraScheduler.UsedAppointmentType.None
            SchedulerControl1.OptionsCustomization.AllowAppointmentDragBetweenResources = DevExpress.XtraScheduler.UsedAppointmentType.None
            SchedulerControl1.OptionsCustomization.AllowAppointmentResize = DevExpress.XtraScheduler.UsedAppointmentType.None

            Me.TabbedView1.EndUpdate()
            ' After the view update ends, the task list is emptied if it exists, then the key plan
            ' and resource counts are recalculated.
            _taken?.Clear()
            UpdateKeyplan()
            RecountResources()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Chooses between objects (True) and accommodations (False) as scheduler resources; the getter
    ''' only returns the stored flag.
    ''' </summary>
    Public Property IsObject() As Boolean
        Get
            Return varIsObject
        End Get
        Set
            ' varInit stays True for the whole reload and is reset in Finally, even when the
            ' reload throws.
            varInit = True

            Try

                varIsObject = Value
                ' Reloads the resource list, holidays and key plan for the chosen mode, then fills
                ' the filter's characteristics for the same mode.
                FillReserveringen(Value)
                UsrFilter1.FillKenmerken(varIsObject)

                SchedulerControl1.OptionsView.ResourceHeaders.RotateCaption = False
                ' The scheduler is moved only when its visible start is still exactly 1 January
                ' 2016. Object mode jumps to today; accommodation mode goes to yesterday, so the
                ' view starts one day back.
                If (SchedulerControl1.Start = New Date(2016, 1, 1)) Then
                    If (varIsObject) Then
                        SchedulerControl1.GoToToday()
                    Else
                        SchedulerControl1.GoToDate(Date.Now.AddDays(-1))
                    End If

                End If

                SchedulerControl1.TimelineView.GroupSeparatorWidth = 2
                SchedulerControl1.TimelineView.ViewInfo.AppointmentAutoHeight = True

                SchedulerControl1.TimelineView.ViewInfo.AppointmentDisplayOptions.ContinueArrowDisplayType =
                DevExpress.XtraScheduler.AppointmentContinueArrowDisplayType.Auto
                SchedulerControl1.TimelineView.ViewInfo.AppointmentDisplayOptions.AppointmentAutoHeight = True
                ' Scale 5 is switched on only when both the hours setting and object mode are set;
                ' otherwise its current state is left as it is.
                If (My.Settings.UrenObjecten AndAlso varIsObject) Then
                    SchedulerControl1.TimelineView.Scales(5).Enabled = Value
                End If

                ' Mirrors the saved hours setting in the toolbar toggle, regardless of mode.
                btnUren.Checked = My.Settings.UrenObjecten

                SchedulerControl1.TimelineView.LayoutChanged()
                ' Before RefreshData, this clears the fetch cache, sets the last fetched interval
                ' to an empty MinValue-to-MinValue range and sets both remembered visible ids to
                ' -1. The refresh therefore starts from an empty cache state rather than the
                ' previous mode's.
                cache.Clear()
                lastFetchedInterval = New DevExpress.XtraScheduler.TimeInterval(Date.MinValue, Date.MinValue)
                oldFirstVisibleId = -1
                oldLastVisibleId = -1
                SchedulerStorage1.RefreshData()

            Catch ex As Exception

            Finally
                varInit = False
            End Try
        End Set
    End Property


    ''' <summary>
    ''' Setting the reservation group rebuilds the work days and reapplies the same timeline layout
    ''' and cache reset as IsObject. It does not reload resources or move the visible date.
    ''' </summary>
    Public Property ReservationGroup() As Long?
        Get
            Return varReservationGroup
        End Get
        Set
            varInit = True

            Try
                varReservationGroup = Value
                SchedulerControl1.OptionsView.ResourceHeaders.RotateCaption = False
                ' WorkDays is cleared before the weekend days are re-added, so repeated sets never
                ' accumulate days; a Weekend value outside the three cases leaves it empty.
                SchedulerControl1.WorkDays.Clear()
                Select Case Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().Weekend
                    Case Garrofen.Data.Models.Weekend.FriSat
                        SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Friday)
                        SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Saturday)
                    Case Garrofen.Data.Models.Weekend.SatSun
                        SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Saturday)
                        SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Sunday)
                    Case Garrofen.Data.Models.Weekend.FriSatSun
                        SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Friday)
                        SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Saturday)
                        SchedulerControl1.WorkDays.Add(DevExpress.XtraScheduler.WeekDays.Sunday)
                End Select

                SchedulerControl1.TimelineView.GroupSeparatorWidth = 2
                SchedulerControl1.TimelineView.ViewInfo.AppointmentAutoHeight = True
                SchedulerControl1.TimelineView.ViewInfo.AppointmentDisplayOptions.ContinueArrowDisplayType =
                    DevExpress.XtraScheduler.AppointmentContinueArrowDisplayType.Auto
                SchedulerControl1.TimelineView.ViewInfo.AppointmentDisplayOptions.AppointmentAutoHeight = True
                SchedulerControl1.TimelineView.LayoutChanged()
                ' Same cache reset as in IsObject, done before RefreshData for the same reason.
                cache.Clear()
                lastFetchedInterval = New DevExpress.XtraScheduler.TimeInterval(Date.MinValue, Date.MinValue)
                oldFirstVisibleId = -1
                oldLastVisibleId = -1
                SchedulerStorage1.RefreshData()
            Catch ex As Exception

            Finally
                varInit = False
            End Try
        End Set
    End Property


    ''' <summary>
    ''' Loads object or accommodation resources into the storage, then refreshes the holidays and
    ''' the key plan, in that order.
    ''' </summary>
    Private Sub FillReserveringen(isObject As Boolean)

        If isObject Then
            SchedulerStorage1.Resources.DataSource = AccommodatieLijstController.InstanceGet().FetchAllOjects()
        Else
            SchedulerStorage1.Resources.DataSource = AccommodatieLijstController.InstanceGet().FetchAll()
        End If
        FillHolidays()

        UpdateKeyplan()
    End Sub

    ''' <summary>
    ''' Keeps the original time of day on the resized edge. The edge being dragged gets the source
    ''' appointment's hour and minute added to its new value, and the other edge is reset to the
    ''' source value. For example, a start of 14:30 dragged onto a day at 00:00 becomes that day at
    ''' 14:30; if the new value already carried a time, the hours add on top of it.
    ''' </summary>
    Private Sub SchedulerControl1_AppointmentResizing(sender As Object, e As DevExpress.XtraScheduler.AppointmentResizeEventArgs) Handles SchedulerControl1.AppointmentResizing

        Dim instelling = Garrofen.ReserveringsProgramma.Controllers.InstellingenBeheerController.InstanceGet().GetObservableObject()
        If e.ResizedSide = DevExpress.XtraScheduler.ResizedSide.AtStartTime Then
            e.EditedAppointment.Start = e.EditedAppointment.Start.AddHours(e.SourceAppointment.Start.Hour). _
                AddMinutes(e.SourceAppointment.Start.Minute)
            e.EditedAppointment.End = e.SourceAppointment.End
        Else
            e.EditedAppointment.Start = e.SourceAppointment.Start
            e.EditedAppointment.End = e.EditedAppointment.End.AddHours(e.SourceAppointment.End.Hour) _
                .AddMinutes(e.SourceAppointment.End.Minute)
        End If

    End Sub

    ''' <summary>
    ''' Returns the colour scheme, parsed once and cached in _colorsXml. The Colors setting is used
    ''' when it has text; otherwise the file at _xmlFile is read. When neither yields text the
    ''' result is Nothing, which is not cached, so later calls try both sources again.
    ''' </summary>
    Private Function GetColors() As Garrofen.Shared.ColorsXml
        Dim xml As String

        If (Not _colorsXml Is Nothing) Then
            Return _colorsXml
        End If

        If (String.IsNullOrWhiteSpace(Garrofen.ReserveringsProgramma.Controllers.InstellingenBeheerController.InstanceGet().GetObservableObject().Colors)) Then
            If IO.File.Exists(_xmlFile) Then
                xml = IO.File.ReadAllText(_xmlFile)
            Else
                Return Nothing
            End If
        Else
            xml = Garrofen.ReserveringsProgramma.Controllers.InstellingenBeheerController.InstanceGet().GetObservableObject().Colors
        End If

        If (String.IsNullOrWhiteSpace(xml)) Then
            Return Nothing
        End If

        _colorsXml = StringUtils.FromXmlString(Of Garrofen.Shared.ColorsXml)(xml)

        Return _colorsXml
    End Function

    ''' <summary>
    ''' Sets the status strip and back colour for each appointment, using the ReserveringLijstItem
    ''' row that the storage binds to the appointment.
    ''' </summary>
    Private Sub SchedulerControl1_AppointmentViewInfoCustomizing(sender As Object, e As DevExpress.XtraScheduler.AppointmentViewInfoCustomizingEventArgs) Handles SchedulerControl1.AppointmentViewInfoCustomizing
        Dim reservationFromScheduler As ReserveringLijstItem = CType(SchedulerStorage1.GetObjectRow(e.ViewInfo.Appointment), ReserveringLijstItem)

        ' The status strip covers the full bounds when the reservation's Kleur has a non-zero
        ' alpha or the reservation is checked in; otherwise it is hidden.
        If System.Drawing.Color.FromArgb(reservationFromScheduler.Kleur).A <> 0 OrElse reservationFromScheduler.Ingechecked Then
            e.ViewInfo.StatusDisplayType = DevExpress.XtraScheduler.AppointmentStatusDisplayType.Bounds
        Else
            e.ViewInfo.StatusDisplayType = DevExpress.XtraScheduler.AppointmentStatusDisplayType.Never
        End If

        Dim colors = GetColors()

        If Not colors Is Nothing Then
            Try
                If colors.Blokkering Is Nothing Then
                    ' The block colour falls back to dark grey 70,70,70 when the scheme has no
                    ' Blokkering entry.
                    varBlockColor = Color.FromArgb(70, 70, 70)
                Else
                    varBlockColor = ColorTranslator.FromHtml(colors.Blokkering.Color)
                End If

                ' Rows are matched in scheme order, and a later matching row overwrites an earlier
                ' colour. A matching Ingechecked row, however, ends the loop, so rows after it
                ' cannot override it.
                For Each row In colors.Reservering
                    ' An Ingechecked row applies only to checked-in reservations and is never
                    ' parsed as a status; under Option Compare Text this match ignores case.
                    If row.Type = "Ingechecked" Then
                        If reservationFromScheduler.Ingechecked Then
                            ' Payment colour choice: nothing paid with an amount still open gives
                            ' Openstaand, something paid with an amount open gives Deelsbetaald,
                            ' and nothing open gives Betaald. For example, Betaald 50 with 25 open
                            ' picks Deelsbetaald; Betaald 0 with 0 open picks Betaald.
                            If reservationFromScheduler.Betaald = 0 AndAlso reservationFromScheduler.OpenstaandInclusiefSubReserveringen <> 0 Then
                                e.ViewInfo.Appearance.BackColor = ColorTranslator.FromHtml(row.Openstaand)
                            ElseIf reservationFromScheduler.Betaald <> 0 AndAlso reservationFromScheduler.OpenstaandInclusiefSubReserveringen <> 0 Then
                                e.ViewInfo.Appearance.BackColor = ColorTranslator.FromHtml(row.Deelsbetaald)
                            Else
                                e.ViewInfo.Appearance.BackColor = ColorTranslator.FromHtml(row.Betaald)
                            End If

                            Exit For
                        End If
                    ElseIf CInt([Enum].Parse(GetType(Garrofen.Data.Models.ReserveringStatus), row.Type)) = reservationFromScheduler.Status Then
                        ' Other row types are parsed as ReserveringStatus names and compared with
                        ' the reservation's status, using the same payment rule. A type that is
                        ' not a status name throws; the Catch below swallows it, keeping the
                        ' colours set so far and skipping the later overrides.
                        If reservationFromScheduler.Betaald = 0 AndAlso reservationFromScheduler.OpenstaandInclusiefSubReserveringen <> 0 Then
                            e.ViewInfo.Appearance.BackColor = ColorTranslator.FromHtml(row.Openstaand)
                        ElseIf reservationFromScheduler.Betaald <> 0 AndAlso reservationFromScheduler.OpenstaandInclusiefSubReserveringen <> 0 Then
                            e.ViewInfo.Appearance.BackColor = ColorTranslator.FromHtml(row.Deelsbetaald)
                        Else
                            e.ViewInfo.Appearance.BackColor = ColorTranslator.FromHtml(row.Betaald)
                        End If
                    End If

                Next
                ' Reservations hidden on print take the block colour, overriding any status
                ' colour.
                If reservationFromScheduler.HideOnPrint Then
                    e.ViewInfo.Appearance.BackColor = varBlockColor.GetValueOrDefault(Color.FromArgb(70, 70, 70))
                End If

                ' Owner reservations take the owner colour last. If that colour is missing or pure
                ' black, the earlier colour stays.
                If reservationFromScheduler.KlantType = Garrofen.Data.Models.KlantType.Eigenaar Then
                    If Not colors.Eigenaar Is Nothing AndAlso System.Drawing.ColorTranslator.FromHtml(colors.Eigenaar.Color) <> Color.Black Then
                        e.ViewInfo.Appearance.BackColor = ColorTranslator.FromHtml(colors.Eigenaar.Color)
                    End If
                End If

            Catch ex As Exception

            End Try
        Else
            ' Without a scheme, only provisional reservations get a payment colour. Nothing paid
            ' of a non-zero total gives pink, paid differing from total gives yellow, and anything
            ' else (fully paid or a zero total) gives cyan. For example, a total of 100 with 40
            ' paid gives yellow.
            If reservationFromScheduler.Status = Garrofen.Data.Models.ReserveringStatus.Voorlopig Then
                If reservationFromScheduler.Betaald = 0 AndAlso reservationFromScheduler.TotaalInclusiefBtw <> 0 Then
                    e.ViewInfo.Appearance.BackColor = Color.FromArgb(255, 162, 254)
                ElseIf reservationFromScheduler.Betaald <> reservationFromScheduler.TotaalInclusiefBtw Then
                    e.ViewInfo.Appearance.BackColor = Color.FromArgb(248, 235, 120)
                Else
                    e.ViewInfo.Appearance.BackColor = Color.FromArgb(127, 237, 247)
                End If
            End If
            ' Hidden-on-print reservations are greyed here too, after the status colour.
            If reservationFromScheduler.HideOnPrint Then
                e.ViewInfo.Appearance.BackColor = Color.FromArgb(70, 70, 70)

            End If
        End If
        ' Forces the text colour fully opaque while keeping its RGB, whichever branch ran.
        e.ViewInfo.Appearance.ForeColor = Color.FromArgb(255, e.ViewInfo.Appearance.ForeColor)

    End Sub

    ''' <summary>
    ''' Paints the holiday scale cells and one-day headers. It is skipped in the designer, and any
    ''' exception is reported through RayGun.SendException instead of breaking painting.
    ''' </summary>
    Private Sub SchedulerControl1_CustomDrawDayHeader(sender As Object, e As DevExpress.XtraScheduler.CustomDrawObjectEventArgs) Handles SchedulerControl1.CustomDrawDayHeader
        If Not Me.DesignMode Then
            Try
                Dim scaleHeader As DevExpress.XtraScheduler.Drawing.TimeScaleHeader = TryCast(e.ObjectInfo, DevExpress.XtraScheduler.Drawing.TimeScaleHeader)
                If (Not scaleHeader Is Nothing) Then
                    ' Stores the bounds of the latest time-scale header painted in
                    ' _lastScaleHeaderHeigt.
                    _lastScaleHeaderHeigt = scaleHeader.Bounds
                End If

                Dim schedulerHeader As DevExpress.XtraScheduler.Drawing.SchedulerHeader

                ' The scale named Holiday scale is always drawn here: holidays are filled light
                ' yellow and other cells with the caption appearance. Handled suppresses the
                ' default drawing, so no caption text appears in this scale.
                If Not scaleHeader Is Nothing AndAlso scaleHeader.Scale.DisplayName = "Holiday scale" Then

                    Dim date1 = scaleHeader.Interval.Start

                    If IsHoliday(date1.Date) Then
                        Using brush As DevExpress.Utils.AppearanceObject = CType(DevExpress.Utils.AppearanceObject.EmptyAppearance.Clone(), DevExpress.Utils.AppearanceObject)
                            brush.BackColor = Color.FromArgb(255, 249, 178)

                            scaleHeader.Paint.FillRectangle(e.Cache, brush, DevExpress.Utils.Extensions.RectangleExtensions.WithDeflate(scaleHeader.Bounds, New Padding(1)))
                        End Using
                    Else
                        Using brush As DevExpress.Utils.AppearanceObject = CType(DevExpress.Utils.AppearanceObject.EmptyAppearance.Clone(), DevExpress.Utils.AppearanceObject)
                            scaleHeader.Paint.FillRectangle(e.Cache, scaleHeader.CaptionAppearance, DevExpress.Utils.Extensions.RectangleExtensions.WithDeflate(scaleHeader.Bounds, New Padding(1)))
                        End Using
                    End If

                    e.Handled = True
                    Return
                End If


                schedulerHeader = TryCast(e.ObjectInfo, DevExpress.XtraScheduler.Drawing.SchedulerHeader)

                If (Not schedulerHeader Is Nothing) Then
                    Dim isWeekend As Boolean
                    ' Only one-day headers are customised. Saturday and Sunday captions are made
                    ' bold through a font delta, fixed to those two days rather than to the
                    ' Weekend setting.
                    If schedulerHeader.Interval.Duration.Days = 1 Then

                        If (schedulerHeader.Interval.Start.Date.DayOfWeek = DayOfWeek.Saturday OrElse schedulerHeader.Interval.Start.Date.DayOfWeek = DayOfWeek.Sunday) Then
                            isWeekend = True
                            schedulerHeader.CaptionAppearance.FontStyleDelta = FontStyle.Bold
                        End If

                        ' Holiday day headers are filled light yellow, and their caption is drawn
                        ' by hand in black, centred and underlined, plus bold on Saturday or
                        ' Sunday; Handled then stops the default caption. Non-holiday headers fall
                        ' through to the default drawing, with the bold delta applied.
                        If IsHoliday(schedulerHeader.Interval.Start.Date) Then

                            If IsHoliday(schedulerHeader.Interval.Start.Date) Then

                                Using brush As DevExpress.Utils.AppearanceObject = CType(DevExpress.Utils.AppearanceObject.EmptyAppearance.Clone(), DevExpress.Utils.AppearanceObject)

                                    brush.BackColor = Color.FromArgb(255, 249, 178)
                                    schedulerHeader.Paint.FillRectangle(e.Cache, brush, DevExpress.Utils.Extensions.RectangleExtensions.WithDeflate(schedulerHeader.Bounds, New Padding(1)))

                                End Using
                            Else
                                Using brush As DevExpress.Utils.AppearanceObject = CType(DevExpress.Utils.AppearanceObject.EmptyAppearance.Clone(), DevExpress.Utils.AppearanceObject)
                                    schedulerHeader.Paint.FillRectangle(e.Cache, schedulerHeader.CaptionAppearance, DevExpress.Utils.Extensions.RectangleExtensions.WithDeflate(schedulerHeader.Bounds, New Padding(1)))

                                End Using
                            End If

                            Using Br = New SolidBrush(Color.Black)


                                Dim StringF As New StringFormat
                                StringF.LineAlignment = StringAlignment.Center
                                StringF.Alignment = StringAlignment.Center
                                If (isWeekend) Then
                                    Using fnt = New Font(schedulerHeader.CaptionAppearance.Font, FontStyle.Underline Or FontStyle.Bold)
                                        schedulerHeader.Paint.DrawString(e.Cache, schedulerHeader.Caption, fnt, Br, schedulerHeader.Bounds, StringF)
                                    End Using
                                Else

                                    Using fnt = New Font(schedulerHeader.CaptionAppearance.Font, FontStyle.Underline)
                                        schedulerHeader.Paint.DrawString(e.Cache, schedulerHeader.Caption, fnt, Br, schedulerHeader.Bounds, StringF)
                                    End Using

                                End If
                            End Using

                            e.Handled = True
                        End If
                    End If

                End If

            Catch ex As Exception
                RayGun.SendException(ex)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Asks the holiday list controller whether the date falls in a holiday; the header painting
    ''' calls it for each cell it draws.
    ''' </summary>
    Private Function IsHoliday(date1 As Date) As Boolean

        Return Garrofen.ReserveringsProgramma.Controllers.VakantieLijstController.InstanceGet().IsVakantie(date1)

    End Function

End Class
