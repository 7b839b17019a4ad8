' Hosts the reservation planning board: a DevExpress scheduler whose resources are accommodations
' and whose appointments are reservations, placed among tabbed documents for reservations, guests,
' tasks, messages and pricing. The control registers itself as an observer with the reservation,
' accommodation and holiday list controllers, so those controllers can push updated lists to it.
' The constructor sets captions and the filter panel, registers the observers, wraps the
' scheduler's mouse handler service and applies saved settings. OnCreateControl then rebuilds the
' timeline scales, binds the storage field mappings and loads holidays, keeping
' _disableUpdateScheduler raised until that setup finishes.
Imports Garrofen.Business.Analytics.Summaries.SalesReport
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.Enums
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports Garrofen.Utils
Imports DevExpress.Services
Imports DevExpress.Utils.Layout
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraBars.Docking2010.Views.BaseRegistrator
Imports DevExpress.XtraBars.Docking2010.Views.Tabbed
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraScheduler
Imports Unity
Imports Document = DevExpress.XtraBars.Docking2010.Views.Tabbed.Document

Partial Public Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs),
               IObserver(Of List(Of Accommodatie), ViewUpdateArgs),
               IObserver(Of List(Of Vakantie), ViewUpdateArgs)

    ''' <summary>
    ''' Icons are loaded from resources once, when the control is constructed, and these ReadOnly
    ''' fields keep the same instances for the control's lifetime.
    ''' </summary>
    ReadOnly _lMyResourcesdocument_stop As DevExpress.Utils.Svg.SvgImage = My.Resources.svgImages.document_stop
    ReadOnly lMyResourcesdocument_delete As DevExpress.Utils.Svg.SvgImage = My.Resources.svgImages.document_delete_svg
    ReadOnly lMyResourcescalendar_31 As DevExpress.Utils.Svg.SvgImage = My.Resources.svgImages.calendar_31
    ReadOnly lMyResourcesdocument_ok1 As DevExpress.Utils.Svg.SvgImage = My.Resources.svgImages.document_ok_svg
    ReadOnly lMyResourcescontract As DevExpress.Utils.Svg.SvgImage = My.Resources.svgImages.contract
    ReadOnly lMyResourceswarning As DevExpress.Utils.Svg.SvgImage = My.Resources.svgImages.sign_warning
    ReadOnly lMyResourcesuser3 As DevExpress.Utils.Svg.SvgImage = My.Resources.svgImages.user_svg
    ReadOnly lMyResourcesflag_blue As Bitmap = My.Resources.flag_blue
    ReadOnly lMyResourcesflag_green As Bitmap = My.Resources.flag_green
    ReadOnly lMyResourcesflag_yellow As Bitmap = My.Resources.flag_yellow
    ReadOnly _lMyResourcesflag_orange As Bitmap = My.Resources.flag_orange
    ReadOnly lMyResourcesflag_purple As Bitmap = My.Resources.flag_purple
    ReadOnly lMyResourcesflag_pink As Bitmap = My.Resources.flag_pink
    ReadOnly lMyResourcesflag_aqua As Bitmap = My.Resources.flag_aqua
    ReadOnly lMyResourcesflag_red As Bitmap = My.Resources.flag_red
    ReadOnly lMyResourcesflag_checkered As Bitmap = My.Resources.flag_checkered
    ReadOnly lMyResourcesflag_key As DevExpress.Utils.Svg.SvgImage = My.Resources.svgImages.key
    ''' <summary>
    ''' Created together with this control and declared Friend, so other code in the assembly can
    ''' reach the pricing view through this field.
    ''' </summary>
    Friend ReadOnly _prijzenBeheer As New usrPrijzenbeheer
    ReadOnly _searchKlanten As New usrSearchKlanten
    ReadOnly _holidayScaleHelper As HolidayTimescaleHelper = New HolidayTimescaleHelper()
    ''' <summary>
    ''' Points at colors.xml in a Garrofen subfolder of the user's Documents folder, joined with a
    ''' literal backslash.
    ''' </summary>
    ReadOnly _xmlFile As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Garrofen\colors.xml"
    Dim lastchars As String = ""
    Dim _dragDropEnabled As Boolean = False
    ''' <summary>
    ''' Starts as a zero-length interval at Date.MinValue until a real range is stored here.
    ''' </summary>
    Dim lastFetchedInterval As New TimeInterval(Date.MinValue, Date.MinValue)
    Dim oldFirstVisibleId As Integer = 0
    Dim oldLastVisibleId As Integer = 0

    ''' <summary>
    ''' ReadOnly fixes the list instance only; its contents can still be added to and cleared.
    ''' </summary>
    Private ReadOnly _cancellations As New List(Of ReserveringLijstItem)
    ''' <summary>
    ''' The parameterless KeyValuePair leaves both Key and Value as Nothing until one is assigned,
    ''' so readers must expect Nothing.
    ''' </summary>
    Private _lastApts As New KeyValuePair(Of String, List(Of ReserveringLijstItem))
    ''' <summary>
    ''' Field initialisers run in declaration order, so lMyResourcesflag_key is already loaded here;
    ''' moving this field above that declaration would pass Nothing to Render.
    ''' </summary>
    Private ReadOnly _image As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(lMyResourcesflag_key, New System.Drawing.Size(16, 16))

    ''' <summary>
    ''' Depends on lMyResourcesuser3 being declared earlier, for the same initialiser-order reason
    ''' as _image.
    ''' </summary>
    Private ReadOnly _image1 As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(lMyResourcesuser3, New System.Drawing.Size(16, 16))

    ''' <summary>
    ''' These icons are rendered straight from resources at 16x16 pixels, so they have no separate
    ''' SvgImage field.
    ''' </summary>
    Private ReadOnly _image11 As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.document_new,
                                                              New System.Drawing.Size(16, 16))

    Private ReadOnly _image12 As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.edit,
                                                              New System.Drawing.Size(16, 16))

    Private ReadOnly _image13 As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.delete,
                                                              New System.Drawing.Size(16, 16))

    Private ReadOnly _image2 As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.home_svg,
                                                              New System.Drawing.Size(16, 16))

    Private ReadOnly _image3 As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.log_in,
                                                              New System.Drawing.Size(16, 16))

    Private ReadOnly _image4 As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.log_out,
                                                              New System.Drawing.Size(16, 16))

    Private ReadOnly _image5 As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.gearwheel,
                                                              New System.Drawing.Size(16, 16))

    Private ReadOnly _image6 As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.magic_wand,
                                                              New System.Drawing.Size(16, 16))

    Private ReadOnly _image7 As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.arrow_down_green,
                                                              New System.Drawing.Size(16, 16))

    Private ReadOnly _folder As Image =
                DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.folder,
                                                              New System.Drawing.Size(16, 16))

    ''' <summary>
    ''' The channel log form and the task search control are created with this control and are kept
    ''' for its lifetime.
    ''' </summary>
    Friend ReadOnly _channelLog As New frmChannelLog
    Private ReadOnly takenlog As New usrSearchTaken
    ''' <summary>
    ''' Stays True while the constructor applies captions, settings and observer registration; the
    ''' Finally block clears it even if that setup throws.
    ''' </summary>
    Dim varInit As Boolean = True


    ''' <summary>
    ''' Opens the board one day before arrival, so a stay arriving on the 10th is shown starting
    ''' from the 9th; only the visible date changes, nothing is selected.
    ''' </summary>
    Public Sub ActivateReservering(reservering As ReserveringenGroupedView)
        SchedulerControl1.GoToDate(reservering.Aankomstdatum.AddDays(-1))
    End Sub

    ''' <summary>
    ''' Invoke blocks until the UI thread has run the call; there InvokeRequired is False, so the
    ''' second pass refreshes the control directly.
    ''' </summary>
    Private Sub RefreschScheduler()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(Sub() RefreschScheduler()))
            Return
        End If
        SchedulerControl1.Refresh()

    End Sub

    ''' <summary>
    ''' Holidays must be handed to the timescale helper before RecountResources runs, so the recount
    ''' works on the fresh holiday list.
    ''' </summary>
    Private Sub FillHolidays()
        _holidayScaleHelper.SetHolidays(VakantieLijstController.InstanceGet().FetchAll().ToList())
        RecountResources()
    End Sub

    Public Sub New()
        InitializeComponent()
        If DesignMode Then Return
        Try


            ' Captions come from UIStrings first; some of them are overwritten below.
            btnDagen.Caption = My.Resources.UIStrings.Dagen
            btnWeken.Caption = My.Resources.UIStrings.Weken
            btnVakanties.Caption = My.Resources.UIStrings.Vakanties
            btnAankomsten.Caption = My.Resources.UIStrings.Aankomsten
            btnVertrekken.Caption = My.Resources.UIStrings.Vertrekken
            btnAlles.Caption = My.Resources.UIStrings.Alles
            btnAanwezig.Caption = My.Resources.UIStrings.Aanwezig
            txtReserveringsnummer.Caption = My.Resources.UIStrings.Nummer
            txtFactuurnummer.Caption = My.Resources.UIStrings.Factuurnummer
            DockReserveringen.TabText = My.Resources.UIStrings.DownloadReserveringen
            btnFilter.Caption = My.Resources.UIStrings.Filter
            btnAankomstdagen.Caption = My.Resources.UIStrings.Aankomstdagen1

            ' The list is cleared before the six range choices are added, so their order is fixed:
            ' index 0 is one day and index 5 is Maximum, which the DagenInBeeld setting indexes
            ' into later.
            RepositoryItemComboBox1.Items.Clear()
            ' These four assignments replace the UIStrings captions set just above for the same
            ' buttons, so ResourceStrings is what the user sees.
            btnAankomsten.Caption = ResourceStrings.Arrivals
            btnVertrekken.Caption = ResourceStrings.Departures
            btnAlles.Caption = ResourceStrings.All
            btnAanwezig.Caption = ResourceStrings.Present
            RepositoryItemComboBox1.Items.Add(ResourceStrings.day1)
            RepositoryItemComboBox1.Items.Add(ResourceStrings.day3)
            RepositoryItemComboBox1.Items.Add(ResourceStrings.day7)
            RepositoryItemComboBox1.Items.Add(ResourceStrings.day14)
            RepositoryItemComboBox1.Items.Add(ResourceStrings.day30)
            RepositoryItemComboBox1.Items.Add(ResourceStrings.Maximum)


            BarEditItem1.Caption = My.Resources.UIStrings.Accommodatie

            ' With the filter setting on, both split panels are shown; otherwise only Panel2 is,
            ' and the Filter button's checked state follows the same choice.
            If My.Settings.Filter = True Then
                Me.SplitContainerControl2.PanelVisibility = SplitPanelVisibility.Both
                btnFilter.Checked = True
            Else
                Me.SplitContainerControl2.PanelVisibility = SplitPanelVisibility.Panel2
                btnFilter.Checked = False
            End If

            ' Observer registration sits inside the Try so varInit is reset even if a controller
            ' throws; with no Catch, such an exception still leaves the constructor.
            ReserveringLijstController.InstanceGet.AddObserver(Me)
            AccommodatieLijstController.InstanceGet.AddObserver(Me)
            VakantieLijstController.InstanceGet.AddObserver(Me)
        Finally
            varInit = False
        End Try
        ' The scheduler's own mouse handler service is handed to VerticalMouseHandlerService and
        ' replaced by it; the old registration is removed first so the new one can be added under
        ' the same type.
        Dim mouseHandlerService As IMouseHandlerService =
                CType(SchedulerControl1.GetService(GetType(IMouseHandlerService)),
                      IMouseHandlerService)

        If mouseHandlerService IsNot Nothing Then
            Dim newMouseHandlerService = New VerticalMouseHandlerService(SchedulerControl1, mouseHandlerService)
            SchedulerControl1.RemoveService(GetType(IMouseHandlerService))
            SchedulerControl1.AddService(GetType(IMouseHandlerService), newMouseHandlerService)
        End If
        SchedulerControl1.OptionsView.ToolTipVisibility = ToolTipVisibility.Never
        ' Splitter width and the icon and auto-height toggles are restored from user settings.
        SplitContainerControl1.SplitterPosition = My.Settings.NavigationCalendarWidth
        btnIconenTonen.Checked = My.Settings.IconenTonen
        btnAutoHeight.Checked = My.Settings.AutomatischeHoogte
        btnIconenTonen.Caption = ResourceStrings.ShowIcons
        btnPlanboardStyle.Caption = ResourceStrings.OldPlanningBoard
        btnAutoHeight.Caption = "Vaste hoogte"

        btnaantalNachten.Caption = ResourceStrings.Days
        btnUren.Caption = ResourceStrings.Hours

        ' The holidays button is always hidden here, though OnCreateControl still sets its checked
        ' state from settings.
        btnVakanties.Visibility = BarItemVisibility.Never

        ' The editor width is scaled to screen pixels, while BestFitWidth is set unscaled here and
        ' reset to a scaled 200 in OnCreateControl.
        cmbDatum.EditWidth = DrawingUtils.PixelsToScreen(500)
        RepositoryItemDateEdit1.BestFitWidth = 500
        TabbedView1.OptionsLayout.LayoutVersion = "4.3.14"

        ' The Alerts panel is placed in the right-hand hide container only when the feature flag
        ' is enabled; otherwise it is never added to the layout.
        Dim featureFlagsvalidator = Garrofen.Shared.Container.RootContainer.Resolve(Of IFeatureFlagValidator)()
        If featureFlagsvalidator.IsFeatureFlagEnabled("Web - Alerts") Then
            hideContainerRight.Controls.Add(DockAlerts)
        End If

    End Sub

    ''' <summary>
    ''' Holds _disableUpdateScheduler True for the whole setup and clears it in Finally, so
    ''' scheduler refreshes stay suppressed while scales, mappings and holidays change.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If (DesignMode) Then Return
        Try
            _disableUpdateScheduler = True
            btnAankomstdagen.Checked = My.Settings.Aankomstdagen
            ' LoadDefaults resets the timeline scales, and the indexes below assume at least five
            ' scales come back in a fixed order; Item(4) would throw with fewer.
            SchedulerControl1.TimelineView.Scales.BeginUpdate()
            SchedulerControl1.TimelineView.Scales.LoadDefaults()
            btnDagen.Checked = SchedulerControl1.TimelineView.Scales.Item(4).Enabled
            SchedulerControl1.TimelineView.Scales.Item(3).Enabled = False
            ' Item(3) has just been disabled, so btnWeken always starts unchecked whatever its
            ' earlier state was.
            btnWeken.Checked = SchedulerControl1.TimelineView.Scales.Item(3).Enabled
            btnUren.Checked = My.Settings.UrenObjecten
            btnVakanties.Checked = My.Settings.Vakanties


            SchedulerControl1.TimelineView.Scales.Item(2).Enabled = True
            SchedulerControl1.TimelineView.Scales.Item(2).Visible = True
            SchedulerControl1.TimelineView.Scales.Item(1).Enabled = False
            SchedulerControl1.TimelineView.Scales.Item(1).Visible = False
            SchedulerControl1.TimelineView.Scales.Item(0).Enabled = True
            SchedulerControl1.TimelineView.Scales.Item(0).Visible = True
            SchedulerControl1.TimelineView.Scales.EndUpdate()

            SchedulerControl1.TimelineView.Appearance.ResourceHeaderCaptionLine.TextOptions.HAlignment =
                DevExpress.Utils.HorzAlignment.Near
            SchedulerControl1.TimelineView.Appearance.ResourceHeaderCaption.TextOptions.HAlignment =
                DevExpress.Utils.HorzAlignment.Near
            SchedulerControl1.TimelineView.Appearance.Appointment.TextOptions.Trimming =
                DevExpress.Utils.Trimming.None
            ' Dragging, moving between accommodations and resizing reservations on the board are
            ' all switched off.
            SchedulerControl1.OptionsCustomization.AllowAppointmentDrag = UsedAppointmentType.None
            SchedulerControl1.OptionsCustomization.AllowAppointmentDragBetweenResources = UsedAppointmentType.None
            SchedulerControl1.OptionsCustomization.AllowAppointmentResize = UsedAppointmentType.None
            DateNavigator1.BoldAppointmentDates = False
            ' Cell auto-height is enabled, but its mode is set to None right after.
            SchedulerControl1.TimelineView.CellsAutoHeightOptions.Enabled = True
            SchedulerControl1.TimelineView.CellsAutoHeightOptions.AutoHeightMode =
                SchedulerCellAutoHeightMode.None
            SchedulerControl1.TimelineView.AppointmentDisplayOptions.ShowClippedText = True
            ShowMoreButtons()

            SchedulerControl1.OptionsView.EnableAnimation = False
            ' Animation and async mode are turned off, so the scheduler redraws synchronously on
            ' the UI thread.
            SchedulerControl1.OptionsBehavior.UseAsyncMode = False
            SchedulerControl1.DateNavigationBar.Visible = False

            Planbord.Caption = My.Resources.UIStrings.Planbord
            Planbord.ImageOptions.SvgImage = My.Resources.svgImages.chart_gantt
            Planbord.ImageOptions.SvgImageSize = New Size(16, 16)
            Reserveringen.Caption = My.Resources.UIStrings.Reserveringen
            Reserveringen.ImageOptions.SvgImage = My.Resources.svgImages.table
            Reserveringen.ImageOptions.SvgImageSize = New Size(16, 16)
            Gasten.Caption = My.Resources.UIStrings.Klanten
            Gasten.ImageOptions.SvgImage = My.Resources.svgImages.users
            Gasten.ImageOptions.SvgImageSize = New Size(16, 16)
            ChannelReservations.ImageOptions.SvgImage = My.Resources.svgImages.table
            ChannelReservations.ImageOptions.SvgImageSize = New Size(16, 16)
            Takenlijst.ImageOptions.SvgImage = My.Resources.svgImages.checks
            Takenlijst.ImageOptions.SvgImageSize = New Size(16, 16)
            documentBerichten.ImageOptions.SvgImage = My.Resources.svgImages.messages
            documentBerichten.ImageOptions.SvgImageSize = New Size(16, 16)
            PrijzenBeheerTab.Caption = ResourceStrings.PricingOverview
            PrijzenBeheerTab.ImageOptions.SvgImage = My.Resources.svgImages.money
            PrijzenBeheerTab.ImageOptions.SvgImageSize = New Size(16, 16)
            ' Document tabs cannot be closed and their headers sit on the left edge.
            TabbedView1.DocumentProperties.AllowClose = False
            TabbedView1.DocumentGroupProperties.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left
            InitLicense()
            ' Restores the saved range only when DagenInBeeld is a valid index: 2 selects the
            ' third item (seven days), while 6 or a negative value leaves EditValue unchanged; any
            ' exception is swallowed.
            Try
                If RepositoryItemComboBox1.Items.Count > My.Settings.DagenInBeeld AndAlso My.Settings.DagenInBeeld >= 0 Then btnaantalNachten.EditValue = RepositoryItemComboBox1.Items.Item(My.Settings.DagenInBeeld)
            Catch ex As Exception

            End Try

            ' BeginUpdate and SuspendLayout pair with EndUpdate and PerformLayout below, so the
            ' mapping changes are applied as one batch.
            SchedulerControl1.BeginUpdate()
            SchedulerControl1.SuspendLayout()
            ' Accommodation records bind to resources by their Naam, ID and KleurInPlanbord
            ' fields; colours are stored as ARGB values, and ColorHeader is carried along as an
            ' extra string field.
            SchedulerStorage1.Resources.Mappings.Caption = "Naam"
            SchedulerStorage1.Resources.Mappings.Color = "KleurInPlanbord"
            SchedulerStorage1.Resources.ColorSaving = ColorSavingType.ArgbColor
            SchedulerStorage1.Resources.Mappings.Id = "ID"
            SchedulerStorage1.Resources.CustomFieldMappings.Add(New ResourceCustomFieldMapping("ColorHeader", "ColorHeader", FieldValueType.String))
            ' ResourceSharing lets one appointment belong to more than one resource.
            SchedulerStorage1.Appointments.ResourceSharing = True
            SchedulerStorage1.Appointments.AutoReload = True

            btnReserveringenOpHeleDagen.Checked = My.Settings.PlanbordHeledagen
            btnAnnuleringen.Checked = My.Settings.AnnuleringenInPlanbordTonen
            ' Each reservation is placed on the row whose resource ID matches its Accommodatie
            ' field.
            SchedulerStorage1.Appointments.Mappings.ResourceId = "Accommodatie"
            SchedulerStorage1.Appointments.Mappings.Subject = "Beschrijving"
            SchedulerStorage1.Appointments.Mappings.Label = "Label"
            ' The Ingechecked field is mapped only when the CheckIn module is active, so without
            ' that module appointments have no such custom field.
            If LicentiecodeController.IsModuleActive(GarrofenModule.CheckIn) Then
                SchedulerStorage1.Appointments.CustomFieldMappings.Add(New AppointmentCustomFieldMapping("Ingechecked", "Ingechecked", FieldValueType.Boolean))
            End If
            SchedulerControl1.OptionsView.FirstDayOfWeek = DevExpress.XtraScheduler.FirstDayOfWeek.Monday
            SchedulerControl1.OptionsFlyout.SubjectAutoHeight = True

            SchedulerControl1.EndUpdate()
            SchedulerControl1.PerformLayout()
            ' Overrides the unscaled 500 set in the constructor with a screen-scaled 200.
            RepositoryItemDateEdit1.BestFitWidth = DrawingUtils.PixelsToScreen(200)
            ' Runs while _disableUpdateScheduler is still True, so the holiday load and resource
            ' recount happen before scheduler updates are allowed again.
            FillHolidays()
        Finally
            _disableUpdateScheduler = False
        End Try

    End Sub
End Class
