' Drives a planning-board user control built around a DevExpress timeline scheduler that shows
' reservations per accommodation, with tabbed documents for reservations, guests, prices, channel
' log and task list. Toolbar toggles write their state to My.Settings and most then call a helper
' that reapplies that setting to the scheduler, such as day width, appointment mappings,
' more-buttons, flyout style or automatic height. Custom-draw handlers paint resource headers from
' availability or configured colours and overpaint appointment status strips with each
' reservation's colour. The filter buttons and the accommodation text filter push values into
' UsrFilter1, and the text filter also clears cached visible-range state before refreshing
' storage. ResizeScheduler runs after every invalidation and acts only on the UI thread.
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Dto
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpreadsheet
Imports System.Data.Entity
Imports Garrofen.Business
Imports DevExpress.XtraScheduler.Persistent
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars.Helpers
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars.Localization
Imports DevExpress.XtraBars
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Drawing
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.Office.Utils
Imports System.Drawing.Text
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraLayout
Imports System.Text.Json
Imports DevExpress.XtraScheduler.Services
Imports DevExpress.XtraScheduler.Native
Imports System.Threading
Imports ServiceStack.Text
Imports CatComm
Imports Garrofen.Dto
Imports System.Net.Http
Imports Garrofen.Data
Imports DevExpress.Utils.Frames
Imports DevExpress.Data
Imports System.Collections.Concurrent
Imports Garrofen
Imports Garrofen.ReserveringsProgramma.Toolwindows
Imports Garrofen.Keyplan.KeyplanHelper
Imports Hotek
Imports Garrofen.ReserveringsProgramma.Kamerplan
Imports DevExpress.XtraCharts.Designer.Native
Imports Garrofen.ReserveringsProgramma.frmBezoekInfo

Partial Public Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Vakantie), ViewUpdateArgs)

    ''' <summary>
    ''' Sets the width of the fifth timeline scale so the chosen number of days fills the control:
    ''' settings 0 to 4 give 1, 3, 7, 14 or 30 days, e.g. a 1400 px wide control with setting 2
    ''' gives 1400 / 7 = 200 px per day. The Count check keeps Scales(4) in range, and any other
    ''' setting falls back to 46 pixels passed through PixelsToScreen.
    ''' </summary>
    Private Sub SetDayWidth()
        If SchedulerControl1.TimelineView.Scales.Count >= 5 Then
            Select Case My.Settings.DagenInBeeld
                Case 0
                    SchedulerControl1.TimelineView.Scales(4).Width = CInt((SchedulerControl1.Width / 1))
                Case 1
                    SchedulerControl1.TimelineView.Scales(4).Width = CInt((SchedulerControl1.Width / 3))
                Case 2
                    SchedulerControl1.TimelineView.Scales(4).Width = CInt((SchedulerControl1.Width / 7))
                Case 3
                    SchedulerControl1.TimelineView.Scales(4).Width = CInt((SchedulerControl1.Width / 14))
                Case 4
                    SchedulerControl1.TimelineView.Scales(4).Width = CInt((SchedulerControl1.Width / 30))
                Case Else
                    SchedulerControl1.TimelineView.Scales(4).Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(46)
            End Select
        End If
    End Sub

    Private Sub RepositoryItemComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RepositoryItemComboBox1.SelectedValueChanged
        ' The stored value is the combo's index, so the combo items must stay in the same order as
        ' the Select Case in SetDayWidth.
        My.Settings.DagenInBeeld = CType(sender, ComboBoxEdit).SelectedIndex
        ' Saves immediately so the day count survives a restart, then reapplies it.
        My.Settings.Save()
        SetDayWidth()
    End Sub

    ''' <summary>
    ''' Supplies the control for a tab when the tabbed view asks for one; together with KeepControl
    ''' in ControlReleasing, the shared instances such as _searchKlanten are reused rather than
    ''' recreated.
    ''' </summary>
    Private Sub TabbedView1_QueryControl(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.QueryControlEventArgs) Handles TabbedView1.QueryControl
        If e.Document Is Planbord Then
            e.Control = SplitContainerControl1
        End If

        If e.Document Is Reserveringen Then
            ' LastDate is read into a local when the tab is queried, so the filter lambda compares
            ' against that value and not a later one.
            Dim cgi = Global.Garrofen.ReserveringsProgramma.Controllers.ReserveringLijstController.LastDate
            ' A fresh search control is built on each query of the reservations tab, listing only
            ' reservations whose departure is after that date.
            Dim searchReserveringen As New usrSearchReserveringen()
            searchReserveringen.RefreshDatasource(Function(r) r.Vertrekdatum > cgi)
            e.Control = searchReserveringen
        End If

        If e.Document Is Gasten Then
            e.Control = _searchKlanten
        End If
        If e.Document Is PrijzenBeheerTab Then
            e.Control = _prijzenBeheer
        End If
        If e.Document Is ChannelReservations Then
            e.Control = _channelLog
        End If
        If e.Document Is Takenlijst Then
            e.Control = takenlog
        End If
    End Sub

    ''' <summary>
    ''' The guest search refreshes only while its tab is active and is told to stop refreshing
    ''' whenever any other tab is activated; the channel log reloads and the task list refreshes on
    ''' each activation of their tabs.
    ''' </summary>
    Private Sub TabbedView1_DocumentActivated(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.DocumentActivated
        If e.Document Is Gasten Then
            _searchKlanten.StopRefresh(False)
            _searchKlanten.RefreshData()
        Else
            _searchKlanten.StopRefresh(True)
        End If

        If e.Document Is ChannelReservations Then
            _channelLog.Load()
        End If
        If e.Document Is Takenlijst Then
            takenlog.RefreshData()
        End If
    End Sub

    Private Sub TabbedView1_ControlReleasing(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.ControlReleasingEventArgs) Handles TabbedView1.ControlReleasing
        ' Keeps released tab controls alive instead of letting the view dispose them, which the
        ' shared instances returned from QueryControl rely on.
        e.KeepControl = True
    End Sub

    Private Sub BarButtonItem2_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAankomsten.ItemClick
        ' Arrivals, departures and present all switch the filter on and pick filter type 2, 3 or 4
        ' for today's date; they differ only in that index and the check-in state they set.
        btnFilter.Checked = True
        UsrFilter1.cmbFilterSoort.SelectedIndex = 2
        UsrFilter1.cmbDateTime.DateTime = Date.Now.Date

        UsrFilter1.chkIngechecked.CheckState = CheckState.Indeterminate
    End Sub

    Private Sub BarButtonItem3_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnVertrekken.ItemClick
        btnFilter.Checked = True
        UsrFilter1.cmbFilterSoort.SelectedIndex = 3
        UsrFilter1.cmbDateTime.DateTime = Date.Now.Date

        UsrFilter1.chkIngechecked.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' The splitter position is only written to disk when My.Settings.Save runs, as it does in the
    ''' day-count handler.
    ''' </summary>
    Private Sub SplitContainerControl1_SplitterPositionChanged(sender As Object, e As EventArgs) Handles SplitContainerControl1.SplitterPositionChanged
        My.Settings.NavigationCalendarWidth = SplitContainerControl1.SplitterPosition
    End Sub

    Private Sub BarButtonItem5_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAanwezig.ItemClick
        btnFilter.Checked = True
        UsrFilter1.cmbFilterSoort.SelectedIndex = 4
        UsrFilter1.cmbDateTime.DateTime = Date.Now.Date

        UsrFilter1.chkIngechecked.CheckState = CheckState.Unchecked
    End Sub

    Private Sub BarButtonItem6_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAlles.ItemClick
        ' Turns the filter off without resetting the filter type, date or check-in fields, so the
        ' next filter button overwrites them.
        btnFilter.Checked = False
    End Sub

    ''' <summary>
    ''' Picks a colour scheme by cycling through the scheduler's schemas by resource position, e.g.
    ''' with 5 schemas the resource at index 7 uses scheme 7 Mod 5 = 2.
    ''' </summary>
    Private Function GetResourceColor(_resource As Resource) As Color
        Dim _colorCount As Integer = SchedulerControl1.ResourceColorSchemas.Count
        Dim _resourceIndex As Integer = SchedulerControl1.Storage.Resources.Items.IndexOf(_resource)
        Dim colorIndex = _resourceIndex Mod _colorCount
        Return SchedulerControl1.ResourceColorSchemas(colorIndex).CellLight
    End Function

    ''' <summary>
    ''' Paints the accommodation header itself: chooses a background colour, fills the bounds, draws
    ''' the caption and adds a keyplan icon, then sets Handled so the default header is not drawn
    ''' over it.
    ''' </summary>
    Private Sub SchedulerControl1_CustomDrawResourceHeader(sender As Object, e As CustomDrawObjectEventArgs) Handles SchedulerControl1.CustomDrawResourceHeader
        Dim viewInfo = TryCast(e.ObjectInfo, SchedulerHeader)
        ' A disposed resource is marked handled without drawing, which skips both custom and
        ' default painting.
        If viewInfo.Resource.IsDisposed Then
            e.Handled = True
            Exit Sub
        End If
        Dim accId As Accommodatie = TryCast(viewInfo.Resource.GetRow(SchedulerStorage1), Accommodatie)
        Dim userColor As Color
        ' The availability enum is used as a Boolean here, so this branch runs only when it is
        ' non-zero.
        If accId IsNot Nothing AndAlso accId.AccommodationAvailability Then
            Dim kplNotAvailable As Color = Color.FromArgb(204, 124, 124)
            Dim kplAvailable As Color = Color.FromArgb(132, 184, 132)
            Dim col = GetColors()
            If col IsNot Nothing Then
                ' A colour string that fails to parse leaves the defaults in place; if only the
                ' second string fails, the available colour keeps its default while the
                ' not-available colour is already replaced.
                Try
                    If col.Keyplan IsNot Nothing Then
                        kplNotAvailable = ColorTranslator.FromHtml(col.Keyplan.Notavailable)
                        kplAvailable = ColorTranslator.FromHtml(col.Keyplan.Available)
                    End If
                Catch
                End Try
            End If
            If accId.AccommodationAvailability = AccommodationAvailability.Available Then
                userColor = kplAvailable
            Else
                userColor = kplNotAvailable
            End If
            ' A transparent availability colour falls back to the same chain as accommodations
            ' without availability: ColorHeader custom field, then KleurInPlanbord, then the
            ' palette colour.
            If userColor = Color.Transparent Then
                ' Controleer ColorHeader indien kleur transparant is
                If DirectCast(viewInfo.Resource.CustomFields("ColorHeader"), Integer?).GetValueOrDefault() <> 0 Then
                    userColor = Color.FromArgb(DirectCast(viewInfo.Resource.CustomFields("ColorHeader"), Integer?).GetValueOrDefault())
                ElseIf Not accId.KleurInPlanbord Is Nothing AndAlso Color.FromArgb(accId.KleurInPlanbord).A Then
                    userColor = Color.FromArgb(accId.KleurInPlanbord)
                Else
                    userColor = GetResourceColor(viewInfo.Resource)
                End If
            End If
        Else
            If DirectCast(viewInfo.Resource.CustomFields("ColorHeader"), Integer?).GetValueOrDefault() <> 0 Then
                userColor = Color.FromArgb(DirectCast(viewInfo.Resource.CustomFields("ColorHeader"), Integer?).GetValueOrDefault())
            ElseIf Not accId.KleurInPlanbord Is Nothing AndAlso Color.FromArgb(accId.KleurInPlanbord).A Then
                userColor = Color.FromArgb(accId.KleurInPlanbord)
            Else
                userColor = GetResourceColor(viewInfo.Resource)
            End If
        End If

        viewInfo.Appearance.HeaderCaption.BackColor = userColor
        ' use default text color

        Dim resourceAppearance As DevExpress.Utils.AppearanceObject = viewInfo.Appearance.HeaderCaption
        Using brush As SolidBrush = New SolidBrush(userColor)
            e.Cache.FillRectangle(brush, e.Bounds)
        End Using
        ' Shrinks the bounds by 2 px on every side and then moves them 2 px right, giving a 4 px
        ' left margin and none on the right, e.g. X 10 and width 100 become X 14 and width 96.
        Dim textBounds As Rectangle = Rectangle.Inflate(e.Bounds, -2, -2)
        textBounds.X = textBounds.X + 2
        Dim sf As StringFormat = resourceAppearance.TextOptions.GetStringFormat(TextOptions.DefaultOptionsCenteredWithEllipsis)
        e.Cache.DrawString(viewInfo.Caption, resourceAppearance.Font, resourceAppearance.GetForeBrush(e.Cache), textBounds, sf)
        If accId IsNot Nothing Then
            ' _taken is looked up by accommodation ID; a match draws a 20 by 20 keyplan icon in
            ' the header's bottom-right corner.
            If _taken IsNot Nothing AndAlso _taken.ContainsKey(accId.ID) Then
                e.Cache.DrawImage(My.Resources.keyplan, e.Bounds.Right - 20, e.Bounds.Bottom - 20, 20, 20)
            End If
        End If
        e.Handled = True
    End Sub

    Private Sub ToolTipController1_HyperlinkClick(ByVal sender As System.Object, ByVal e As DevExpress.Utils.HyperlinkClickEventArgs) Handles ToolTipController1.HyperlinkClick
        Try
            ' UseShellExecute lets the operating system open the link with its associated handler;
            ' any failure to start it is swallowed.
            Dim p = New ProcessStartInfo(e.Link)
            p.UseShellExecute = True
            Process.Start(p)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateNavigator1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateNavigator1.SelectionChanged
        RefreshDataSchedulerControl()
    End Sub

    Private Sub btnIconenTonen_ItemClick(sender As Object, e As System.EventArgs) Handles btnIconenTonen.CheckedChanged
        My.Settings.IconenTonen = btnIconenTonen.Checked
        RefreshDataSchedulerControl()
    End Sub

    ''' <summary>
    ''' Lets the scheduler draw the appointment first, then overpaints each status strip from the
    ''' reservation's colour and marks the event handled; appointments not backed by a
    ''' ReserveringLijstItem keep their default look.
    ''' </summary>
    Private Sub SchedulerControl1_CustomDrawAppointment(sender As Object, e As CustomDrawObjectEventArgs) Handles SchedulerControl1.CustomDrawAppointment
        Dim viewInfo = TryCast(e.ObjectInfo, TimeLineAppointmentViewInfo)
        If viewInfo Is Nothing Then Exit Sub
        Dim appItem As ReserveringLijstItem = TryCast(SchedulerStorage1.GetObjectRow(viewInfo.Appointment), ReserveringLijstItem)

        If viewInfo Is Nothing Then Exit Sub
        If appItem Is Nothing Then Exit Sub

        Try

            e.DrawDefault()

            ' itemCount is the last index, so the loop does not run when there are no status
            ' items.
            Dim itemCount As Integer = viewInfo.StatusItems.Count - 1

            For i As Integer = 0 To itemCount

                Dim itemBounds As Rectangle = viewInfo.StatusItems(i).Bounds
                ' Each strip is inset by 1 px on every side so the default border stays visible.
                Dim textBounds As New Rectangle(itemBounds.X + 1, itemBounds.Y + 1, itemBounds.Width - 2, itemBounds.Height - 2)

                ' A colour with non-zero alpha is drawn solid, or as a checkerboard of that colour
                ' and its 150-alpha version once checked in; a zero-alpha colour uses the
                ' appointment's back colour in the checkerboard instead.
                If Color.FromArgb(appItem.Kleur).A Then
                    If appItem.Ingechecked Then
                        Using hb As New HatchBrush(HatchStyle.SmallCheckerBoard, Color.FromArgb(appItem.Kleur), Color.FromArgb(150, Color.FromArgb(appItem.Kleur)))
                            e.Cache.FillRectangle(hb, textBounds)
                        End Using
                    Else
                        Using sb As New SolidBrush(Color.FromArgb(appItem.Kleur))
                            e.Cache.FillRectangle(sb, textBounds)
                        End Using
                    End If
                Else
                    Using hb As New HatchBrush(HatchStyle.SmallCheckerBoard, viewInfo.Appearance.BackColor, Color.FromArgb(150, viewInfo.Appearance.BackColor))
                        e.Cache.FillRectangle(hb, textBounds)
                    End Using
                End If
            Next
            ' An exception before this line leaves Handled False, so the scheduler keeps its own
            ' drawing.
            e.Handled = True
        Catch ex As Exception

        End Try

    End Sub

    Private Sub SchedulerControl1_ActiveViewChanging(sender As Object, e As DevExpress.XtraScheduler.ActiveViewChangingEventArgs) Handles SchedulerControl1.ActiveViewChanging
        ' While varInit is False any switch of the active view is cancelled and the resources are
        ' recounted instead.
        If Not varInit Then
            e.Cancel = True
            RecountResources()
        End If
    End Sub

    Private Sub btnUren_ItemClick(sender As Object, e As EventArgs) Handles btnUren.CheckedChanged
        If Not varInit Then
            ' Scale index 5 is the hour scale toggled by this button; like the view-change guard,
            ' this only applies while varInit is False.
            SchedulerControl1.TimelineView.Scales.Item(5).Enabled = btnUren.Checked
            My.Settings.UrenObjecten = btnUren.Checked
        End If
    End Sub

    Private Sub SchedulerControl1_CustomizeAppointmentFlyout(sender As Object, e As CustomizeAppointmentFlyoutEventArgs) Handles SchedulerControl1.CustomizeAppointmentFlyout
        e.ShowLocation = False
        e.ShowReminder = False
        e.ShowStatus = False
    End Sub

    Private Sub btnPlanboardStyle_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPlanboardStyle.CheckedChanged
        My.Settings.OldPlanboard = btnPlanboardStyle.Checked
        SetPlanBoardStyle()
    End Sub

    ''' <summary>
    ''' The old style turns off the appointment flyout and draws status strips horizontally, the new
    ''' style turns the flyout on with vertical strips; both end by recounting resources.
    ''' </summary>
    Private Sub SetPlanBoardStyle()
        If My.Settings.OldPlanboard = True Then
            SchedulerControl1.OptionsCustomization.AllowDisplayAppointmentFlyout = False
            SchedulerControl1.TimelineView.AppointmentDisplayOptions.ShowAppointmentStatusVertically = False
        Else
            SchedulerControl1.OptionsCustomization.AllowDisplayAppointmentFlyout = True
            SchedulerControl1.TimelineView.AppointmentDisplayOptions.ShowAppointmentStatusVertically = True
        End If
        RecountResources()

    End Sub

    Private Sub SchedulerControl1_Invalidated(sender As Object, e As InvalidateEventArgs) Handles SchedulerControl1.Invalidated
        ResizeScheduler()
    End Sub

    ''' <summary>
    ''' Only acts when called on the UI thread; calls from other threads do nothing, and any
    ''' exception during sizing is ignored.
    ''' </summary>
    Private Sub ResizeScheduler()
        If Not Me.InvokeRequired Then
            Try
                If SchedulerControl1.Parent Is Nothing Then Exit Sub
                If My.Settings.AutomatischeHoogte Then
                    Dim baseHeight = GetBaseHeight()
                    ' Auto height gives each visible resource the base row height plus 90 scaled
                    ' pixels, capped by the space below the toolbar, e.g. 10 resources at 30 px
                    ' give 390 px at 100% scaling.
                    SchedulerControl1.Height = Math.Min(SchedulerControl1.Parent.Height - StandaloneBarDockControl1.Height, baseHeight * SchedulerControl1.TimelineView.GetResources.Count + Garrofen.Utils.DrawingUtils.PixelsToScreen(90))
                Else
                    SchedulerControl1.Height = SchedulerControl1.Parent.Height - StandaloneBarDockControl1.Height
                    ' Manual height fills the parent; the automatic branch does not reset Dock.
                    SchedulerControl1.Dock = DockStyle.Fill
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnAutoHeight_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAutoHeight.CheckedChanged
        My.Settings.AutomatischeHoogte = btnAutoHeight.Checked
        ResizeScheduler()
    End Sub

    ''' <summary>
    ''' Any change to the holiday list refills the holidays; both arguments are ignored.
    ''' </summary>
    Public Sub UpdateView(observable As List(Of Vakantie), viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Vakantie), ViewUpdateArgs).UpdateView
        FillHolidays()
    End Sub

    Private Sub btnVakanties_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnVakanties.CheckedChanged
        ' Only stores the setting; nothing is redrawn here.
        My.Settings.Vakanties = btnVakanties.Checked
    End Sub

    Private Sub RepositoryItemTextEdit3_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemTextEdit3.EditValueChanged
        ' Mirrors the accommodation filter into UsrFilter1 and _lastFilterAcc, then clears the
        ' cache and resets both visible IDs to -1 so the next refresh recomputes the visible range
        ' instead of reusing stale rows.
        UsrFilter1.TextEdit1.EditValue = CType(sender, TextEdit).EditValue
        _lastFilterAcc = CType(sender, TextEdit).EditValue
        cache.Clear()
        oldFirstVisibleId = -1
        oldLastVisibleId = -1
        SchedulerStorage1.RefreshData()
    End Sub

    ''' <summary>
    ''' Switches the appointment start and end mappings between the date-only properties, which
    ''' place reservations on whole days, and the full date-time properties; these names are strings
    ''' and must match the bound item's property names.
    ''' </summary>
    Private Sub SetPlanbordHeleDagen()
        If My.Settings.PlanbordHeledagen Then
            SchedulerStorage1.Appointments.Mappings.Start = "AankomstdatumDate"
            SchedulerStorage1.Appointments.Mappings.End = "VertrekdatumDate"
        Else
            SchedulerStorage1.Appointments.Mappings.Start = "Aankomstdatum"
            SchedulerStorage1.Appointments.Mappings.End = "Vertrekdatum"
        End If
    End Sub

    Private Sub ShowMoreButtons()
        SchedulerControl1.TimelineView.ShowMoreButtons = My.Settings.ToonMeerKnoppen
        ' Keeps the toolbar button in step with the setting when it is applied from code.
        bntShowMoreButtons.Checked = My.Settings.ToonMeerKnoppen
    End Sub
    Private Sub BtnReserveringenOpHeleDagen_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnReserveringenOpHeleDagen.CheckedChanged
        If btnReserveringenOpHeleDagen.Checked Then
            My.Settings.PlanbordHeledagen = True
        Else
            My.Settings.PlanbordHeledagen = False
        End If

        SetPlanbordHeleDagen()
    End Sub

    Private Sub bntShowMoreButtons_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles bntShowMoreButtons.CheckedChanged
        If bntShowMoreButtons.Checked Then
            My.Settings.ToonMeerKnoppen = True
        Else
            My.Settings.ToonMeerKnoppen = False
        End If

        ShowMoreButtons()
    End Sub

    Private Sub btnAnnuleringen_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnAnnuleringen.CheckedChanged
        If btnAnnuleringen.Checked Then
            My.Settings.AnnuleringenInPlanbordTonen = True
        Else
            My.Settings.AnnuleringenInPlanbordTonen = False
        End If
        ' Refresh repaints the control so the changed cancellation setting takes effect on the
        ' board.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Does nothing while _disableUpdateScheduler is set; otherwise clears _colorsXml before
    ''' calling GetColors and repaints the scheduler with the result.
    ''' </summary>
    Public Sub RefillColors()
        If _disableUpdateScheduler Then Exit Sub
        _colorsXml = Nothing
        GetColors()
        SchedulerControl1.Refresh()
    End Sub

    ''' <summary>
    ''' Clicking a resource's more button filters the board on that resource's caption and switches
    ''' off automatic height, so the filtered board fills the available space.
    ''' </summary>
    Private Sub SchedulerControl1_MoreButtonClicked(sender As Object, e As MoreButtonClickedEventArgs) Handles SchedulerControl1.MoreButtonClicked
        BarEditItem1.EditValue = e.Resource.Caption
        UsrFilter1.TextEdit1.EditValue = e.Resource.Caption
        _lastFilterAcc = e.Resource.Caption
        My.Settings.AutomatischeHoogte = False
        ResizeScheduler()
    End Sub
End Class
