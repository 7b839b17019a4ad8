' Displays reservations as appointments on a scheduler whose resources are accommodations, and
' hides appointments and accommodations according to reservation status and the filter panel. The
' control observes three lists: reservation list items, accommodations and holidays. A reservation
' update resets the per-resource cache, the fetched interval and the visible-id markers, then
' reloads the scheduler. Every filter change clears the same cache before calling RefreshData, so
' FilterResource and CheckCancellationCondition run again on fresh results. Dragging a reservation
' onto another accommodation on the same day opens the reservation form through EditAppointment.
' Option Compare Text makes = and <> on strings in this file case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Controllers.BoekingenController
Imports Garrofen.ReserveringsProgramma.ViewModels
Imports Garrofen.ReserveringsProgramma.Views.Reserveringen
Imports DevExpress.XtraLayout
Imports DevExpress.XtraScheduler
Imports DevExpress.Utils
Imports Garrofen.ReserveringsProgramma.Controllers.ReserveringLijstController
Imports Garrofen.Dto.Extensions
Imports Garrofen.ReserveringsProgramma.Enumerations
Imports System.Globalization
Imports Garrofen.Data.Models
Imports Garrofen.Business
Imports Garrofen.ReserveringsProgramma.Models

Partial Public Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs), IObserver(Of List(Of Garrofen.Data.Models.Accommodatie), ViewUpdateArgs), IObserver(Of List(Of Garrofen.Data.Models.Vakantie), ViewUpdateArgs)

    ''' <summary>
    ''' Binds the list to the scheduler and, when the setting is on, rebuilds _cancellations from
    ''' cancelled items that sit on a visible resource and overlap lastFetchedInterval. An item is
    ''' added once for each visible resource it matches.
    ''' </summary>
    Private Sub SetDatasource(items As List(Of ReserveringLijstItem))
        ' Invoke runs this same method again on the UI thread, so the Else branch only executes
        ' there.
        If InvokeRequired Then
            Invoke(Sub() SetDatasource(items))

        Else

            Me.ReserveringLijstItemBindingSource.DataSource = items
            If My.Settings.AnnuleringenInPlanbordTonen Then
                _cancellations.Clear()
                Dim resources As ResourceBaseCollection = GetVisibleResources()
                For Each item In items
                    For Each resource As Resource In resources
                        If item.AccommodatieID.Contains(resource.Id) AndAlso Not item.HideOnPrint Then
                            ' Overlap test. With an interval of June 1–30, a stay of May 25–June 3
                            ' passes by departure, June 28–July 5 by arrival, and May 20–July 10
                            ' by the third clause (arrives before the end, leaves after it).
                            If (item.Aankomstdatum >= lastFetchedInterval.Start AndAlso item.Aankomstdatum <= lastFetchedInterval.End) _
                    OrElse (item.Vertrekdatum >= lastFetchedInterval.Start AndAlso item.Vertrekdatum <= lastFetchedInterval.End) _
                    OrElse (item.Aankomstdatum < lastFetchedInterval.End AndAlso item.Vertrekdatum > lastFetchedInterval.End) Then
                                Select Case item.Status
                                    Case ReserveringStatus.Annulering
                                        _cancellations.Add(item)
                                End Select
                            End If
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Cancel to True hides the appointment. Cancelled statuses are hidden here, while
    ''' SetDatasource collects them separately. A status not listed, or a row that is Nothing, keeps
    ''' the default Cancel value.
    ''' </summary>
    Private Sub SchedulerStorage1_FilterAppointment(ByVal sender As Object, ByVal e As PersistentObjectCancelEventArgs) Handles SchedulerStorage1.FilterAppointment
        Try
            Dim item As ReserveringLijstItem = Me.SchedulerStorage1.GetObjectRow(e.Object)
            If item Is Nothing Then
                Return
            End If
            Select Case item.Status
                Case ReserveringStatus.Optie
                    e.Cancel = False
                Case ReserveringStatus.Aanvraag
                    e.Cancel = False
                Case ReserveringStatus.Gereserveerd, ReserveringStatus.GeannuleerdeFactuur
                    e.Cancel = False
                Case ReserveringStatus.Onbekend
                    e.Cancel = True
                Case ReserveringStatus.Gerealiseerd
                    e.Cancel = False
                Case ReserveringStatus.Vastzetten
                    e.Cancel = True
                Case ReserveringStatus.Geschrapt
                    e.Cancel = True
                Case ReserveringStatus.Gefactureerd
                    e.Cancel = False
                Case ReserveringStatus.Annulering, ReserveringStatus.GeannuleerdLaatste
                    e.Cancel = True
                Case ReserveringStatus.AanbetalingFactuur
                    e.Cancel = True
                Case ReserveringStatus.AanbetalingVervallen
                    e.Cancel = True
                Case ReserveringStatus.AanbetalingBetaald
                    e.Cancel = True
            End Select

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Decides per accommodation whether its row is shown. While UpdateView runs, every resource
    ''' passes unfiltered. The checks run in order (hidden/disabled, reservation group, IsObject,
    ''' then name or filter panel), and each one that fails returns at once.
    ''' </summary>
    Private Sub SchedulerStorage1_FilterResource(sender As Object, e As PersistentObjectCancelEventArgs) Handles SchedulerStorage1.FilterResource
        If _inUpdateView Then
            Return
        End If

        Dim row As Garrofen.Data.Models.Accommodatie = TryCast(Me.SchedulerStorage1.GetObjectRow(e.Object), Garrofen.Data.Models.Accommodatie)
        If row Is Nothing Then
            Return
        End If

        ' Any row with Code -9999 or Disabled set is hidden whatever the filters say.
        If row.Code = -9999 OrElse row.Disabled Then 'Accommodatie niet zichtbaar
            e.Cancel = True
            Return
        End If

        If varReservationGroup.HasValue Then
            ' A row without a group compares as -1, so it is hidden whenever a group is selected,
            ' unless that group is -1.
            If Not (row.ReserveringGroepID.GetValueOrDefault(-1) = varReservationGroup) Then
                e.Cancel = True
                Return
            End If
        Else
            e.Cancel = False
        End If

        Dim findIsObject As Boolean = row.IsObject <> varIsObject
        ' This overwrites the False set above, so an IsObject mismatch hides the row even when no
        ' group is selected.
        e.Cancel = findIsObject
        If findIsObject Then
            Exit Sub
        End If

        If Not btnFilter.Checked Then

            ' With the filter panel closed, only the remembered name text applies, matched
            ' case-insensitively as a substring.
            If Not String.IsNullOrWhiteSpace(_lastFilterAcc) AndAlso Not row.Naam.ToLower.Contains(_lastFilterAcc.ToLower) Then
                e.Cancel = True
                Return
            End If
        Else
            If Not row.Naam.ToLower.Contains(Me.UsrFilter1.TextEdit1.Text.ToLower) Then
                e.Cancel = True
                Return
            End If
            ' The accommodation must fit the requested count: MinAantalPersonen ≤ personen ≤
            ' Slaapplaatsen. With min 2 and 6 beds, 4 persons shows the row and 7 hides it.
            ' Because of nullable logic, a missing value hides the row only when the other
            ' comparison is False.
            Dim personen = Me.UsrFilter1.txtPersonen.Value
            If personen > 0 Then
                'Aantal personen moet bij 1 van de door gebruiker aangevulde filters liggen
                Dim minAantal As Boolean? = CType(row.MinAantalPersonen, Nullable(Of Decimal)) <= personen
                Dim minVanMax As Boolean? = CType(row.Slaapplaatsen, Nullable(Of Decimal)) >= personen
                Dim cancel As Boolean? = minAantal AndAlso minVanMax 'Moet voor beide gelden
                cancel = Not cancel
                If cancel Then
                    e.Cancel = True
                    Return
                End If
            End If
            Dim huisdieren = Me.UsrFilter1.txtHuisdieren.Value
            If huisdieren > 0 Then
                ' Hidden if pets are not allowed or the allowed number is below the requested
                ' number.
                If Not row.HuisdierenToegestaan OrElse row.AantalHuisdieren < huisdieren Then
                    e.Cancel = True
                    Return
                End If
            End If


            If Me.UsrFilter1.ActivatedFilters.Count > 0 Then
                ' Every activated feature must be present on the accommodation; one missing
                ' feature hides the row.
                For Each filter As Integer In Me.UsrFilter1.ActivatedFilters
                    If row.AccommodatieKenmerk.Any(Function(c) c.KenmerkID = filter) Then
                        'ok
                    Else
                        e.Cancel = True
                        Exit Sub
                    End If
                Next
            End If

            Dim resource As Resource = e.Object
            ' The date and check-in filters need an integer resource id. They only run when a
            ' filter kind above 0 has a date later than Date's default, or when the check box is
            ' not unchecked.
            If Not TypeOf resource.Id Is Integer Then
                e.Cancel = True
            ElseIf (Me.UsrFilter1.cmbFilterSoort.SelectedIndex > 0 AndAlso Me.UsrFilter1.cmbDateTime.DateTime > Nothing) OrElse Me.UsrFilter1.chkIngechecked.CheckState <> 0 Then

                e.Cancel = CheckCancellationCondition(Me.UsrFilter1.cmbFilterSoort.SelectedIndex, Me.UsrFilter1.cmbDateTime.DateTime, Me.UsrFilter1.chkIngechecked.CheckState, resource.Id)

            End If

        End If
    End Sub



    'Contains cached results

    Private Function CheckCancellationCondition(filterSoortIndex As Integer, dateTime As Date, ingecheckedState As CheckState, resourceId As Integer) As Boolean
        ' Returns True to hide the resource. Results are cached per filter kind, date, check state
        ' and resource. The cache lives until a filter change, a drop or UpdateView clears it.
        Dim cacheKey As String = GenerateCacheKey(filterSoortIndex, dateTime, ingecheckedState, resourceId)
        If cache.ContainsKey(cacheKey) Then
            Return cache(cacheKey)
        End If

        ' Items whose status is in this array are removed from _lastApts, so the queries below
        ' only see the other statuses.
        Dim starttijden = New Integer() {ReserveringStatus.Gefactureerd, ReserveringStatus.Optie, ReserveringStatus.Aanvraag, ReserveringStatus.Gereserveerd, ReserveringStatus.GeannuleerdeFactuur}

        Dim result As Boolean = False ' Default result

        ' The fetched list is reused while the visible interval is unchanged. Resetting
        ' lastFetchedInterval elsewhere forces a new FetchAll here.
        Dim newKey = String.Format("{0:G}{1:G}", lastFetchedInterval.Start, lastFetchedInterval.End)
        If _lastApts.Key <> newKey Then
            _lastApts = New KeyValuePair(Of String, List(Of ReserveringLijstItem)) _
              (newKey, FetchAll(lastFetchedInterval.Start, lastFetchedInterval.End, Nothing).Where(Function(x) Not starttijden.Contains(x.Status)).ToList)
        End If
        Dim query = _lastApts.Value.Where(Function(x) x.AccommodatieID.Contains(resourceId))

        ' Kind 1 hides resources occupied on the date, or resources with a departure that day when
        ' the date equals the to-date. Kinds 2, 3 and 4 hide resources that have no arrival on or
        ' after, no departure on or before, or no departure on the date. Example: kind 2, June 10,
        ' arrivals June 5 and 12 leaves one match, so the resource is shown.
        If dateTime > Nothing Then
            If filterSoortIndex = 1 Then
                If dateTime.Date = Me.UsrFilter1.cmbTotEnMet.DateTime.Date Then
                    query = query.Where(Function(x) (x.Vertrekdatum = dateTime.Date)).ToList
                Else
                    query = query.Where(Function(x) (x.Aankomstdatum <= dateTime.Date And x.Vertrekdatum > dateTime.Date)).ToList
                End If
                result = query.Count > 0
            ElseIf filterSoortIndex = 2 Then
                query = query.Where(Function(x) x.Aankomstdatum >= dateTime.Date).ToList
                result = query.Count = 0
            ElseIf filterSoortIndex = 3 Then
                query = query.Where(Function(x) x.Vertrekdatum <= dateTime.Date).ToList
                result = query.Count = 0
            ElseIf filterSoortIndex = 4 Then
                query = query.Where(Function(x) x.Vertrekdatum = dateTime.Date).ToList
                result = query.Count = 0
            End If
        End If

        ' Checked applies only when the date step did not already hide the resource, and filters
        ' the query as the date step left it. Indeterminate always replaces the result and hides
        ' resources with no reservation that is not checked in.
        If ingecheckedState = CheckState.Checked Then
            If Not result Then
                query = query.Where(Function(a) a.Ingechecked = Me.UsrFilter1.chkIngechecked.Checked).ToList
                result = query.Count = 0
            End If
        ElseIf ingecheckedState = CheckState.Indeterminate Then
            query = query.Where(Function(a) Not a.Ingechecked).ToList
            result = query.Count = 0
        End If

        ' Update cache with the new result
        cache(cacheKey) = result

        Return result
    End Function


    ''' <summary>
    ''' The date part uses the current culture's default text, so keys stay consistent within one
    ''' culture.
    ''' </summary>
    Private Shared Function GenerateCacheKey(filterSoortIndex As Integer, dateTime As Date, ingecheckedState As CheckState, resourceId As Integer) As String
        ' Concatenate relevant parameters to create a unique cache key.
        Return $"{filterSoortIndex}_{dateTime}_{ingecheckedState}_{resourceId}"
    End Function

    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Sets _inUpdateView so FilterResource lets every resource through during the reload. Search
    ''' tabs are refreshed to reservations departing after LastDate. Cache, interval and visible-id
    ''' markers are reset so the reload fetches again. Finally clears the flag even if the reload
    ''' throws.
    ''' </summary>
    Public Sub UpdateView(observable As List(Of Garrofen.ReserveringsProgramma.ReserveringLijstItem), viewUpdateArgs As Garrofen.ReserveringsProgramma.ViewUpdateArgs) Implements IObserver(Of List(Of Garrofen.ReserveringsProgramma.ReserveringLijstItem), Garrofen.ReserveringsProgramma.ViewUpdateArgs).UpdateView
        Try

            _inUpdateView = True

            For Each doc In Me.TabbedView1.Documents
                If TypeOf doc.Control Is usrSearchReserveringen Then
                    Dim findDate = Garrofen.ReserveringsProgramma.Controllers.ReserveringLijstController.LastDate
                    CType(doc.Control, usrSearchReserveringen).RefreshDatasource(Function(r) r.Vertrekdatum > findDate)

                End If
            Next

            If Me.btnFilter.Checked Then

            End If
            cache.Clear()
            lastFetchedInterval = New TimeInterval
            oldFirstVisibleId = -1
            oldLastVisibleId = -1

            RefreshDataSchedulerControl()

        Finally
            _inUpdateView = False

        End Try
    End Sub


    ''' <summary>
    ''' Compares the day under the drop point with the day recorded on DragEnter. Example: entering
    ''' on June 3 and dropping on June 5 gives diff 2, so the drop is refused and the scheduler
    ''' reloads to undo the visual move. Only same-day drops, which change accommodation, go on.
    ''' </summary>
    Private Sub SchedulerControl1_DragDrop(sender As Object, e As DragEventArgs) Handles SchedulerControl1.DragDrop
        Dim data As SchedulerDragData = TryCast(e.Data.GetData(GetType(SchedulerDragData)), SchedulerDragData)

        If data IsNot Nothing Then
            Dim item As ReserveringLijstItem = Me.SchedulerStorage1.GetObjectRow(data.PrimaryAppointment)

            Dim clientPos As Point = Me.SchedulerControl1.PointToClient(New Point(e.X, e.Y))
            Dim hitInfo As Drawing.SchedulerHitInfo = Me.SchedulerControl1.ActiveView.ViewInfo.CalcHitInfo(clientPos, False)

            Dim hitInfoStart = Me.SchedulerControl1.ActiveView.ViewInfo.CalcHitInfo(_startHitInfoPoint, False)

            Dim viStart As Drawing.SelectableIntervalViewInfo = hitInfo.ViewInfo
            Dim viDest As Drawing.SelectableIntervalViewInfo = hitInfoStart.ViewInfo

            Dim diff = DateDiff(DateInterval.Day, viDest.Interval.Start, viStart.Interval.Start)

            If diff <> 0 Then
                e.Effect = DragDropEffects.None
                cache.Clear()
                ' A MinValue interval differs from any real one, so the next refresh fetches
                ' again.
                lastFetchedInterval = New TimeInterval(Date.MinValue, Date.MinValue)
                oldFirstVisibleId = -1
                oldLastVisibleId = -1
                RefreshDataSchedulerControl()
                Exit Sub
            End If

            Dim dest As Resource = hitInfo.ViewInfo.Resource
            ' Taken before the drop moves the appointment: the accommodation and days it came from.
            Dim bronId = CInt(data.PrimaryAppointment.ResourceId)
            Dim periode = New DateRange(item.Aankomstdatum, item.Vertrekdatum, True)

            ' Posted so the lookup runs after the drop event has returned; the reservation then
            ' moves to the accommodation it was dropped on through the reservation form, as a
            ' resize does.
            Me.BeginInvoke(Sub()
                               Dim acc = BekijkAanpassenKamerController.TryGetAccommodatie(dest.Id)
                               ' The same period is passed as old and new, so only the
                               ' accommodation changes, from bronId to acc.ID.
                               If acc IsNot Nothing Then EditAppointment(periode, periode, bronId, acc.ID, item)
                           End Sub)

        End If

    End Sub
    ''' <summary>
    ''' Stores the entry point in client coordinates for DragDrop's day comparison. When the drag
    ''' starts over an appointment, its row object is added to the drag data.
    ''' </summary>
    Private Sub SchedulerControl1_DragEnter(sender As Object, e As DragEventArgs) Handles SchedulerControl1.DragEnter
        Dim data As SchedulerDragData = TryCast(e.Data.GetData(GetType(SchedulerDragData)), SchedulerDragData)

        Dim hitInfo As Drawing.SchedulerHitInfo = Me.SchedulerControl1.ActiveView.ViewInfo.CalcHitInfo(MousePosition, False)

        Dim clientPosStart As Point = Me.SchedulerControl1.PointToClient(New Point(e.X, e.Y))
        _startHitInfoPoint = clientPosStart


        If hitInfo.HitTest = Drawing.SchedulerHitTest.Appointment Then
            Dim viewInfo As Drawing.AppointmentViewInfo = DirectCast(hitInfo.ViewInfo, Drawing.AppointmentViewInfo)
            e.Effect = DragDropEffects.Move
            Dim item As Object = Me.SchedulerStorage1.GetObjectRow(viewInfo.Appointment)
            e.Data.SetData(item)
            Exit Sub
        End If

    End Sub

    Private Sub SchedulerControl1_DragOver(sender As Object, e As DragEventArgs) Handles SchedulerControl1.DragOver
        Dim data As SchedulerDragData = TryCast(e.Data.GetData(GetType(SchedulerDragData)), SchedulerDragData)

        Dim hitInfo As Drawing.SchedulerHitInfo = Me.SchedulerControl1.ActiveView.ViewInfo.CalcHitInfo(MousePosition, False)


        If hitInfo.HitTest = Drawing.SchedulerHitTest.Appointment Then
            Dim viewInfo As Drawing.AppointmentViewInfo = DirectCast(hitInfo.ViewInfo, Drawing.AppointmentViewInfo)
            e.Effect = DragDropEffects.Move
        End If

        ' The effect ends up Move regardless of the hit test above.
        e.Effect = DragDropEffects.Move

    End Sub


    ''' <summary>
    ''' Sorting is applied again after every resource load, because a reload resets the order.
    ''' </summary>
    Private Sub SchedulerStorage1_ResourceCollectionLoaded(sender As Object, e As EventArgs) Handles SchedulerStorage1.ResourceCollectionLoaded
        ApplySorting()
    End Sub

    ''' <summary>
    ''' The comparer is created once, but SortByName is copied from settings on each call, so a
    ''' changed setting takes effect on the next load.
    ''' </summary>
    Private Sub ApplySorting()
        Try
            If comparer Is Nothing AndAlso Me.SchedulerStorage1 IsNot Nothing Then
                comparer = New ResourceCaptionComparer(My.Settings.SortByName, SchedulerStorage1)
            End If
            If comparer IsNot Nothing Then
                comparer.SortByName = My.Settings.SortByName
                SchedulerStorage1.Resources.Items.Sort(comparer)
                SchedulerControl1.ActiveView.LayoutChanged()

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Property DisableNotify1 As Boolean Implements IObserver(Of List(Of Garrofen.Data.Models.Accommodatie), ViewUpdateArgs).DisableNotify
        Get
            ' Backed by _DisableNotifyAcc, separate from the reservation observer's DisableNotify.
            Return _DisableNotifyAcc
        End Get
        Set(value As Boolean)
            _DisableNotifyAcc = value
        End Set
    End Property
    Private Property DisableNotifyVak As Boolean Implements IObserver(Of List(Of Garrofen.Data.Models.Vakantie), ViewUpdateArgs).DisableNotify
        Get
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Reloads the scheduler without clearing the cache, unlike UpdateView, and only when
    ''' DisableRefreshScheduler is off.
    ''' </summary>
    Public Sub UpdateViewAcc(observable As List(Of Garrofen.Data.Models.Accommodatie), viewUpdateArgs As Garrofen.ReserveringsProgramma.ViewUpdateArgs) Implements IObserver(Of List(Of Garrofen.Data.Models.Accommodatie), Garrofen.ReserveringsProgramma.ViewUpdateArgs).UpdateView
        If Not DisableRefreshScheduler Then
            RefreshDataSchedulerControl()
        End If
    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.SchedulerControl1.ShowPrintOptionsForm()
    End Sub

    ''' <summary>
    ''' Shows or hides the filter panel and stores the choice. It then clears cached results and
    ''' visible-id markers so that RefreshData reruns the resource filter.
    ''' </summary>
    Private Sub BarCheckItem2_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnFilter.CheckedChanged
        If btnFilter.Checked Then
            Me.SplitContainerControl2.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Both
            My.Settings.Filter = True
        Else
            Me.SplitContainerControl2.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel2
            My.Settings.Filter = False
        End If
        cache.Clear()
        oldFirstVisibleId = -1
        oldLastVisibleId = -1
        Me.SchedulerStorage1.RefreshData()

    End Sub


    ''' <summary>
    ''' Moves the view to the day before the chosen date. _VanFilter is True only while GoToDate
    ''' runs.
    ''' </summary>
    Private Sub cmbDateTime_EditValueChanged(sender As Object, e As EventArgs) Handles UsrFilter1.DateChanged
        If UsrFilter1.cmbDateTime.DateTime <> Nothing Then
            _VanFilter = True
            SchedulerControl1.GoToDate(UsrFilter1.cmbDateTime.DateTime.Date.AddDays(-1))
            _VanFilter = False
        End If
        cache.Clear()
        oldFirstVisibleId = -1
        oldLastVisibleId = -1
        Me.SchedulerStorage1.RefreshData()
    End Sub

    ''' <summary>
    ''' Text or feature filter changed: relayout the timeline and rerun filtering without cached
    ''' results.
    ''' </summary>
    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles UsrFilter1.FilterChanged
        Me.SchedulerControl1.TimelineView.LayoutChanged()
        cache.Clear()
        oldFirstVisibleId = -1
        oldLastVisibleId = -1
        Me.SchedulerStorage1.RefreshData()
    End Sub
    ''' <summary>
    ''' The alerts tab shows a count and an error icon when there are alerts, and the plain caption
    ''' otherwise. TabText mirrors the caption.
    ''' </summary>
    Private Sub usrAlerts_AlertsChanged(sender As Object, e As EventArgs) Handles usrAlerts.AlertsChanged
        If Me.usrAlerts.AlertCount = 0 Then
            DockAlerts.Text = My.Resources.UIStrings.FoutenOpgetreden
            DockAlerts.ImageOptions.SvgImage = Nothing
        Else
            DockAlerts.Text = String.Format(My.Resources.UIStrings.FoutenOpgetreden + " ({0})", usrAlerts.AlertCount)
            DockAlerts.ImageOptions.SvgImage = My.Resources.svgImages.error_svg3
            DockAlerts.ImageOptions.SvgImageSize = New Size(16, 16)
        End If
        DockAlerts.TabText = DockAlerts.Text

    End Sub

    ''' <summary>
    ''' Same pattern for downloaded bookings, with a warning icon when the count is not zero.
    ''' </summary>
    Private Sub usrDownloadReserveringen_ReserveringenChanged(sender As Object, e As EventArgs) Handles usrDownloadReserveringen.ReserveringenChanged
        If Me.usrDownloadReserveringen.ReserveringenCount = 0 Then
            DockReserveringen.Text = Garrofen.Dto.Resources.ResourceStrings.DownloadBookings
            DockReserveringen.ImageOptions.SvgImage = Nothing
        Else
            DockReserveringen.Text = String.Format(Garrofen.Dto.Resources.ResourceStrings.DownloadBookings + " ({0})", usrDownloadReserveringen.ReserveringenCount)
            DockReserveringen.ImageOptions.SvgImage = My.Resources.svgImages.sign_warning2
            DockReserveringen.ImageOptions.SvgImageSize = New Size(16, 16)

        End If
        DockReserveringen.TabText = DockReserveringen.Text

    End Sub

    Private Sub DateNavigator1_CustomDrawDayNumberCell(sender As Object, e As DevExpress.XtraEditors.Calendar.CustomDrawDayNumberCellEventArgs) Handles DateNavigator1.CustomDrawDayNumberCell
        ' Holidays appear in bold in the date navigator.
        If IsHoliday(e.Date) Then
            e.Style.FontStyleDelta = System.Drawing.FontStyle.Bold

        End If
    End Sub

End Class
