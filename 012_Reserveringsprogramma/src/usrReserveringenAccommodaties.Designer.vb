Partial Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TimeRuler1 As DevExpress.XtraScheduler.TimeRuler = New DevExpress.XtraScheduler.TimeRuler()
        Dim TimeScaleYear1 As DevExpress.XtraScheduler.TimeScaleYear = New DevExpress.XtraScheduler.TimeScaleYear()
        Dim TimeScaleMonth1 As DevExpress.XtraScheduler.TimeScaleMonth = New DevExpress.XtraScheduler.TimeScaleMonth()
        Dim TimeScaleWeek1 As DevExpress.XtraScheduler.TimeScaleWeek = New DevExpress.XtraScheduler.TimeScaleWeek()
        Dim TimeScaleDay1 As DevExpress.XtraScheduler.TimeScaleDay = New DevExpress.XtraScheduler.TimeScaleDay()
        Dim TimeRuler2 As DevExpress.XtraScheduler.TimeRuler = New DevExpress.XtraScheduler.TimeRuler()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrReserveringenAccommodaties))
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim DockingContainer1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.DockingContainer = New DevExpress.XtraBars.Docking2010.Views.Tabbed.DockingContainer()
        Me.DocumentGroup1 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.DocumentGroup(Me.components)
        Me.Planbord = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.PrijzenBeheerTab = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.Reserveringen = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.Gasten = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.ChannelReservations = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.Takenlijst = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        Me.SchedulerControl1 = New DevExpress.XtraScheduler.SchedulerControl()
        Me.SchedulerStorage1 = New DevExpress.XtraScheduler.SchedulerStorage(Me.components)
        Me.ReserveringLijstItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Weken = New DevExpress.XtraBars.BarManager(Me.components)
        Me.ViewNavigatorBar1 = New DevExpress.XtraScheduler.UI.ViewNavigatorBar()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.NavigateViewBackwardItem1 = New DevExpress.XtraScheduler.UI.NavigateViewBackwardItem()
        Me.NavigateViewForwardItem1 = New DevExpress.XtraScheduler.UI.NavigateViewForwardItem()
        Me.GotoTodayItem1 = New DevExpress.XtraScheduler.UI.GotoTodayItem()
        Me.cmbDatum = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.btnFilter = New DevExpress.XtraBars.BarCheckItem()
        Me.btnAankomsten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVertrekken = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAanwezig = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAlles = New DevExpress.XtraBars.BarButtonItem()
        Me.txtReserveringsnummer = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.txtFactuurnummer = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemButtonEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.btnAankomstdagen = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnDagen = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnWeken = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnVakanties = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnUren = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnIconenTonen = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnPlanboardStyle = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnAutoHeight = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnReserveringenOpHeleDagen = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnAnnuleringen = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnaantalNachten = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.bntShowMoreButtons = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ViewNavigatorZoomInItem1 = New DevExpress.XtraScheduler.UI.ViewNavigatorZoomInItem()
        Me.ViewNavigatorZoomOutItem1 = New DevExpress.XtraScheduler.UI.ViewNavigatorZoomOutItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.NewAppointmentItem1 = New DevExpress.XtraScheduler.UI.NewAppointmentItem()
        Me.NewRecurringAppointmentItem1 = New DevExpress.XtraScheduler.UI.NewRecurringAppointmentItem()
        Me.ViewZoomInItem1 = New DevExpress.XtraScheduler.UI.ViewZoomInItem()
        Me.ViewZoomOutItem1 = New DevExpress.XtraScheduler.UI.ViewZoomOutItem()
        Me.SwitchToDayViewItem1 = New DevExpress.XtraScheduler.UI.SwitchToDayViewItem()
        Me.SwitchToWorkWeekViewItem1 = New DevExpress.XtraScheduler.UI.SwitchToWorkWeekViewItem()
        Me.SwitchToWeekViewItem1 = New DevExpress.XtraScheduler.UI.SwitchToWeekViewItem()
        Me.SwitchToMonthViewItem1 = New DevExpress.XtraScheduler.UI.SwitchToMonthViewItem()
        Me.SwitchToTimelineViewItem1 = New DevExpress.XtraScheduler.UI.SwitchToTimelineViewItem()
        Me.SwitchToGanttViewItem1 = New DevExpress.XtraScheduler.UI.SwitchToGanttViewItem()
        Me.GroupByNoneItem1 = New DevExpress.XtraScheduler.UI.GroupByNoneItem()
        Me.GroupByDateItem1 = New DevExpress.XtraScheduler.UI.GroupByDateItem()
        Me.GroupByResourceItem1 = New DevExpress.XtraScheduler.UI.GroupByResourceItem()
        Me.btnAutomatischeHoogte = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.hideContainerRight = New DevExpress.XtraBars.Docking.AutoHideContainer()
        Me.DockReserveringen = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.usrDownloadReserveringen = New Reserveringsprogramma.usrDownloadReserveringen()
        Me.DockAlerts = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockAlerts_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.usrAlerts = New Reserveringsprogramma.usrAlerts()
        Me.DateNavigator1 = New DevExpress.XtraScheduler.DateNavigator()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.SplitContainerControl2 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.UsrFilter1 = New Reserveringsprogramma.usrFilter()
        Me.SchedulerBarController1 = New DevExpress.XtraScheduler.UI.SchedulerBarController(Me.components)
        Me.BarCheckItem3 = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.TabbedView1 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView(Me.components)
        Me.DocumentManager1 = New DevExpress.XtraBars.Docking2010.DocumentManager(Me.components)
        Me.ImageCollection1 = New DevExpress.Utils.DPIAwareImageCollection(Me.components)
        Me.documentBerichten = New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document(Me.components)
        CType(Me.DocumentGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planbord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrijzenBeheerTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Reserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gasten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChannelReservations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Takenlijst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SchedulerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SchedulerStorage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReserveringLijstItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Weken, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hideContainerRight.SuspendLayout()
        Me.DockReserveringen.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        Me.DockAlerts.SuspendLayout()
        Me.DockAlerts_Container.SuspendLayout()
        CType(Me.DateNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateNavigator1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel2.SuspendLayout()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl2.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl2.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl2.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl2.Panel2.SuspendLayout()
        Me.SplitContainerControl2.SuspendLayout()
        CType(Me.SchedulerBarController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabbedView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.documentBerichten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DocumentGroup1
        '
        Me.DocumentGroup1.Items.AddRange(New DevExpress.XtraBars.Docking2010.Views.Tabbed.Document() {Me.Planbord, Me.PrijzenBeheerTab, Me.Reserveringen, Me.Gasten, Me.ChannelReservations, Me.Takenlijst, Me.documentBerichten})
        '
        'Planbord
        '
        Me.Planbord.Caption = "Planbord"
        Me.Planbord.ControlName = "document1"
        '
        'PrijzenBeheerTab
        '
        Me.PrijzenBeheerTab.Caption = "Prijzenoverzicht"
        Me.PrijzenBeheerTab.ControlName = "document8"
        '
        'Reserveringen
        '
        Me.Reserveringen.Caption = "Reserveringen"
        Me.Reserveringen.ControlName = "document2"
        '
        'Gasten
        '
        Me.Gasten.Caption = "Gasten"
        Me.Gasten.ControlName = "document3"
        '
        'ChannelReservations
        '
        Me.ChannelReservations.Caption = "Channel reservations"
        Me.ChannelReservations.ControlName = "document1"
        '
        'Takenlijst
        '
        Me.Takenlijst.Caption = "Taken"
        Me.Takenlijst.ControlName = "document1"
        '
        'SchedulerControl1
        '
        Me.SchedulerControl1.ActiveViewType = DevExpress.XtraScheduler.SchedulerViewType.Timeline
        Me.SchedulerControl1.Appearance.Appointment.Image = My.Resources.Resources.house1
        Me.SchedulerControl1.Appearance.Appointment.Options.UseImage = True
        Me.SchedulerControl1.DataStorage = Me.SchedulerStorage1
        Me.SchedulerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SchedulerControl1.GroupType = DevExpress.XtraScheduler.SchedulerGroupType.Resource
        Me.SchedulerControl1.Location = New System.Drawing.Point(0, 53)
        Me.SchedulerControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SchedulerControl1.MenuManager = Me.Weken
        Me.SchedulerControl1.Name = "SchedulerControl1"
        Me.SchedulerControl1.OptionsBehavior.SelectOnRightClick = True
        Me.SchedulerControl1.OptionsBehavior.ShowRemindersForm = False
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentConflicts = DevExpress.XtraScheduler.AppointmentConflictsMode.Forbidden
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentCopy = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentCreate = DevExpress.XtraScheduler.UsedAppointmentType.[Custom]
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentEdit = DevExpress.XtraScheduler.UsedAppointmentType.[Custom]
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentMultiSelect = False
        Me.SchedulerControl1.OptionsCustomization.AllowAppointmentResize = DevExpress.XtraScheduler.UsedAppointmentType.[Custom]
        Me.SchedulerControl1.OptionsCustomization.AllowInplaceEditor = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl1.OptionsLayout.LayoutVersion = "4.2"
        Me.SchedulerControl1.OptionsRangeControl.AllowChangeActiveView = False
        Me.SchedulerControl1.OptionsView.EnableAnimation = False
        Me.SchedulerControl1.OptionsView.FirstDayOfWeek = DevExpress.XtraScheduler.FirstDayOfWeek.Monday
        Me.SchedulerControl1.OptionsView.NavigationButtons.Visibility = DevExpress.XtraScheduler.NavigationButtonVisibility.Never
        Me.SchedulerControl1.OptionsView.ShowOnlyResourceAppointments = True
        Me.SchedulerControl1.Size = New System.Drawing.Size(867, 512)
        Me.SchedulerControl1.Start = New Date(2016, 1, 1, 0, 0, 0, 0)
        Me.SchedulerControl1.TabIndex = 0
        Me.SchedulerControl1.ToolTipController = Me.ToolTipController1
        Me.SchedulerControl1.Views.AgendaView.Enabled = False
        Me.SchedulerControl1.Views.DayView.Enabled = False
        Me.SchedulerControl1.Views.DayView.TimeRulers.Add(TimeRuler1)
        Me.SchedulerControl1.Views.GanttView.AppointmentDisplayOptions.AppointmentAutoHeight = True
        Me.SchedulerControl1.Views.GanttView.AppointmentDisplayOptions.ContinueArrowDisplayType = DevExpress.XtraScheduler.AppointmentContinueArrowDisplayType.Both
        Me.SchedulerControl1.Views.GanttView.AppointmentDisplayOptions.EndTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        Me.SchedulerControl1.Views.GanttView.AppointmentDisplayOptions.PercentCompleteDisplayType = DevExpress.XtraScheduler.PercentCompleteDisplayType.EndCoordinate
        Me.SchedulerControl1.Views.GanttView.AppointmentDisplayOptions.ShowRecurrence = False
        Me.SchedulerControl1.Views.GanttView.AppointmentDisplayOptions.ShowReminder = False
        Me.SchedulerControl1.Views.GanttView.AppointmentDisplayOptions.SnapToCellsMode = DevExpress.XtraScheduler.AppointmentSnapToCellsMode.[Always]
        Me.SchedulerControl1.Views.GanttView.AppointmentDisplayOptions.StartTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        Me.SchedulerControl1.Views.GanttView.AppointmentDisplayOptions.StatusDisplayType = DevExpress.XtraScheduler.AppointmentStatusDisplayType.Time
        Me.SchedulerControl1.Views.GanttView.CellsAutoHeightOptions.AutoHeightMode = DevExpress.XtraScheduler.SchedulerCellAutoHeightMode.Rows
        Me.SchedulerControl1.Views.GanttView.CellsAutoHeightOptions.Enabled = True
        Me.SchedulerControl1.Views.GanttView.Enabled = False
        Me.SchedulerControl1.Views.GanttView.ShowMoreButtons = False
        Me.SchedulerControl1.Views.MonthView.Enabled = False
        Me.SchedulerControl1.Views.TimelineView.Appearance.Appointment.Image = My.Resources.Resources.house1
        Me.SchedulerControl1.Views.TimelineView.Appearance.Appointment.Options.UseImage = True
        Me.SchedulerControl1.Views.TimelineView.AppointmentDisplayOptions.AppointmentAutoHeight = True
        Me.SchedulerControl1.Views.TimelineView.AppointmentDisplayOptions.ContinueArrowDisplayType = DevExpress.XtraScheduler.AppointmentContinueArrowDisplayType.Both
        Me.SchedulerControl1.Views.TimelineView.AppointmentDisplayOptions.EndTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        Me.SchedulerControl1.Views.TimelineView.AppointmentDisplayOptions.ShowRecurrence = False
        Me.SchedulerControl1.Views.TimelineView.AppointmentDisplayOptions.ShowReminder = False
        Me.SchedulerControl1.Views.TimelineView.AppointmentDisplayOptions.SnapToCellsMode = DevExpress.XtraScheduler.AppointmentSnapToCellsMode.[Always]
        Me.SchedulerControl1.Views.TimelineView.AppointmentDisplayOptions.StartTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        Me.SchedulerControl1.Views.TimelineView.CellsAutoHeightOptions.AutoHeightMode = DevExpress.XtraScheduler.SchedulerCellAutoHeightMode.Rows
        Me.SchedulerControl1.Views.TimelineView.CellsAutoHeightOptions.Enabled = True
        Me.SchedulerControl1.Views.TimelineView.NavigationButtonVisibility = DevExpress.XtraScheduler.NavigationButtonVisibility.Never
        TimeScaleYear1.Width = 57
        TimeScaleMonth1.Width = 115
        TimeScaleWeek1.DisplayFormat = "dd-MM"
        TimeScaleWeek1.Enabled = False
        TimeScaleWeek1.Width = 92
        TimeScaleDay1.DisplayFormat = "dd"
        TimeScaleDay1.Width = 28
        Me.SchedulerControl1.Views.TimelineView.Scales.Add(TimeScaleYear1)
        Me.SchedulerControl1.Views.TimelineView.Scales.Add(TimeScaleMonth1)
        Me.SchedulerControl1.Views.TimelineView.Scales.Add(TimeScaleWeek1)
        Me.SchedulerControl1.Views.TimelineView.Scales.Add(TimeScaleDay1)
        Me.SchedulerControl1.Views.TimelineView.SelectionBar.Visible = False
        Me.SchedulerControl1.Views.TimelineView.ShowMoreButtons = False
        Me.SchedulerControl1.Views.WeekView.Enabled = False
        Me.SchedulerControl1.Views.WorkWeekView.Enabled = False
        Me.SchedulerControl1.Views.WorkWeekView.TimeRulers.Add(TimeRuler2)
        Me.SchedulerControl1.Views.YearView.UseOptimizedScrolling = False
        '
        'SchedulerStorage1
        '
        Me.SchedulerStorage1.Appointments.DataSource = Me.ReserveringLijstItemBindingSource
        Me.SchedulerStorage1.Appointments.Mappings.End = "Vertrekdatum"
        Me.SchedulerStorage1.Appointments.Mappings.Label = "Label"
        Me.SchedulerStorage1.Appointments.Mappings.ResourceId = "Accommodatie"
        Me.SchedulerStorage1.Appointments.Mappings.Start = "Aankomstdatum"
        Me.SchedulerStorage1.Appointments.Mappings.Status = "Status"
        Me.SchedulerStorage1.Appointments.Mappings.Subject = "Beschrijving"
        '
        'ReserveringLijstItemBindingSource
        '
        Me.ReserveringLijstItemBindingSource.DataSource = GetType(Garrofen.Data.Models.ReserveringenView)
        '
        'Weken
        '
        Me.Weken.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.ViewNavigatorBar1})
        Me.Weken.DockControls.Add(Me.barDockControlTop)
        Me.Weken.DockControls.Add(Me.barDockControlBottom)
        Me.Weken.DockControls.Add(Me.barDockControlLeft)
        Me.Weken.DockControls.Add(Me.barDockControlRight)
        Me.Weken.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.Weken.Form = Me
        Me.Weken.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ViewNavigatorZoomInItem1, Me.ViewNavigatorZoomOutItem1, Me.cmbDatum, Me.txtReserveringsnummer, Me.txtFactuurnummer, Me.btnDagen, Me.btnWeken, Me.BarButtonItem1, Me.btnAankomstdagen, Me.NewAppointmentItem1, Me.NewRecurringAppointmentItem1, Me.NavigateViewBackwardItem1, Me.NavigateViewForwardItem1, Me.GotoTodayItem1, Me.ViewZoomInItem1, Me.ViewZoomOutItem1, Me.SwitchToDayViewItem1, Me.SwitchToWorkWeekViewItem1, Me.SwitchToWeekViewItem1, Me.SwitchToMonthViewItem1, Me.SwitchToTimelineViewItem1, Me.SwitchToGanttViewItem1, Me.GroupByNoneItem1, Me.GroupByDateItem1, Me.GroupByResourceItem1, Me.btnFilter, Me.btnAutomatischeHoogte, Me.btnaantalNachten, Me.btnAankomsten, Me.btnVertrekken, Me.BarButtonItem4, Me.btnAanwezig, Me.btnAlles, Me.BarButtonItem7, Me.btnIconenTonen, Me.btnUren, Me.btnPlanboardStyle, Me.btnAutoHeight, Me.BarSubItem1, Me.btnVakanties, Me.BarEditItem1, Me.btnReserveringenOpHeleDagen, Me.btnAnnuleringen, Me.bntShowMoreButtons})
        Me.Weken.MaxItemId = 57
        Me.Weken.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemDateEdit1, Me.RepositoryItemTextEdit1, Me.RepositoryItemTextEdit2, Me.RepositoryItemButtonEdit1, Me.RepositoryItemButtonEdit2, Me.RepositoryItemComboBox1, Me.RepositoryItemTextEdit3})
        '
        'ViewNavigatorBar1
        '
        Me.ViewNavigatorBar1.DockCol = 0
        Me.ViewNavigatorBar1.DockRow = 0
        Me.ViewNavigatorBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.ViewNavigatorBar1.FloatLocation = New System.Drawing.Point(2292, 369)
        Me.ViewNavigatorBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.NavigateViewBackwardItem1, True), New DevExpress.XtraBars.LinkPersistInfo(Me.NavigateViewForwardItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.GotoTodayItem1), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle Or DevExpress.XtraBars.BarLinkUserDefines.Width, Me.cmbDatum, "", False, True, True, 116, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnFilter, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAankomsten, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnVertrekken, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAanwezig, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAlles, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle Or DevExpress.XtraBars.BarLinkUserDefines.Width, Me.txtReserveringsnummer, "", True, True, True, DebounceIntervalMilliseconds, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle Or DevExpress.XtraBars.BarLinkUserDefines.Width, Me.txtFactuurnummer, "", False, True, True, 110, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem7)})
        Me.ViewNavigatorBar1.OptionsBar.AllowQuickCustomization = False
        Me.ViewNavigatorBar1.OptionsBar.DisableClose = True
        Me.ViewNavigatorBar1.OptionsBar.DrawDragBorder = False
        Me.ViewNavigatorBar1.OptionsBar.MultiLine = True
        Me.ViewNavigatorBar1.OptionsBar.UseWholeRow = True
        Me.ViewNavigatorBar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "Accommodatie:"
        Me.BarEditItem1.Edit = Me.RepositoryItemTextEdit3
        Me.BarEditItem1.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.BarEditItem1.EditWidth = 80
        Me.BarEditItem1.Id = 53
        Me.BarEditItem1.Name = "BarEditItem1"
        Me.BarEditItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'RepositoryItemTextEdit3
        '
        Me.RepositoryItemTextEdit3.AutoHeight = False
        Me.RepositoryItemTextEdit3.Name = "RepositoryItemTextEdit3"
        '
        'NavigateViewBackwardItem1
        '
        Me.NavigateViewBackwardItem1.Id = 22
        Me.NavigateViewBackwardItem1.Name = "NavigateViewBackwardItem1"
        '
        'NavigateViewForwardItem1
        '
        Me.NavigateViewForwardItem1.Id = 23
        Me.NavigateViewForwardItem1.Name = "NavigateViewForwardItem1"
        '
        'GotoTodayItem1
        '
        Me.GotoTodayItem1.Id = 24
        Me.GotoTodayItem1.Name = "GotoTodayItem1"
        '
        'cmbDatum
        '
        Me.cmbDatum.Caption = "Datum"
        Me.cmbDatum.Edit = Me.RepositoryItemDateEdit1
        Me.cmbDatum.EditWidth = 128
        Me.cmbDatum.Id = 10
        Me.cmbDatum.Name = "cmbDatum"
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'btnFilter
        '
        Me.btnFilter.Caption = "Filter"
        Me.btnFilter.Id = 38
        Me.btnFilter.ImageOptions.Image = My.Resources.Resources.funnel
        Me.btnFilter.ImageOptions.SvgImage = My.Resources.svgImages.funnel
        Me.btnFilter.Name = "btnFilter"
        '
        'btnAankomsten
        '
        Me.btnAankomsten.Caption = "&Aankomsten"
        Me.btnAankomsten.Id = 41
        Me.btnAankomsten.ImageOptions.Image = My.Resources.Resources.arrow_left_green
        Me.btnAankomsten.ImageOptions.SvgImage = My.Resources.svgImages.arrow_left_green
        Me.btnAankomsten.Name = "btnAankomsten"
        '
        'btnVertrekken
        '
        Me.btnVertrekken.Caption = "&Vertrekken"
        Me.btnVertrekken.Id = 42
        Me.btnVertrekken.ImageOptions.Image = My.Resources.Resources.arrow_right_blue
        Me.btnVertrekken.ImageOptions.SvgImage = My.Resources.svgImages.arrow_right_svg
        Me.btnVertrekken.Name = "btnVertrekken"
        '
        'btnAanwezig
        '
        Me.btnAanwezig.Caption = "Aan&wezig"
        Me.btnAanwezig.Id = 44
        Me.btnAanwezig.ImageOptions.Image = My.Resources.Resources.arrow_down_green
        Me.btnAanwezig.ImageOptions.SvgImage = My.Resources.svgImages.arrow_down_green
        Me.btnAanwezig.Name = "btnAanwezig"
        '
        'btnAlles
        '
        Me.btnAlles.Caption = "A&lles"
        Me.btnAlles.Id = 45
        Me.btnAlles.ImageOptions.Image = My.Resources.Resources.refresh
        Me.btnAlles.ImageOptions.SvgImage = My.Resources.svgImages.refresh
        Me.btnAlles.Name = "btnAlles"
        '
        'txtReserveringsnummer
        '
        Me.txtReserveringsnummer.Caption = "Reserveringsnummer"
        Me.txtReserveringsnummer.Edit = Me.RepositoryItemButtonEdit1
        Me.txtReserveringsnummer.Id = 11
        Me.txtReserveringsnummer.Name = "txtReserveringsnummer"
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        EditorButtonImageOptions1.Image = CType(resources.GetObject("EditorButtonImageOptions1.Image"), System.Drawing.Image)
        EditorButtonImageOptions1.SvgImage = My.Resources.svgImages.nav_right
        EditorButtonImageOptions1.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemButtonEdit1.Mask.EditMask = "###########"
        Me.RepositoryItemButtonEdit1.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RepositoryItemButtonEdit1.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        '
        'txtFactuurnummer
        '
        Me.txtFactuurnummer.Caption = "Factuurnummer"
        Me.txtFactuurnummer.Edit = Me.RepositoryItemButtonEdit2
        Me.txtFactuurnummer.Id = 13
        Me.txtFactuurnummer.Name = "txtFactuurnummer"
        '
        'RepositoryItemButtonEdit2
        '
        Me.RepositoryItemButtonEdit2.AutoHeight = False
        EditorButtonImageOptions2.Image = CType(resources.GetObject("EditorButtonImageOptions2.Image"), System.Drawing.Image)
        EditorButtonImageOptions2.SvgImage = My.Resources.svgImages.nav_right
        EditorButtonImageOptions2.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.RepositoryItemButtonEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemButtonEdit2.Mask.EditMask = "###########"
        Me.RepositoryItemButtonEdit2.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RepositoryItemButtonEdit2.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemButtonEdit2.Name = "RepositoryItemButtonEdit2"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Id = 51
        Me.BarSubItem1.ImageOptions.Image = CType(resources.GetObject("BarSubItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.BarSubItem1.ImageOptions.LargeImage = CType(resources.GetObject("BarSubItem1.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarSubItem1.ImageOptions.SvgImage = My.Resources.svgImages.gearwheel
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAankomstdagen, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnDagen, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnWeken, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(Me.btnVakanties), New DevExpress.XtraBars.LinkPersistInfo(Me.btnUren), New DevExpress.XtraBars.LinkPersistInfo(Me.btnIconenTonen), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPlanboardStyle), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAutoHeight), New DevExpress.XtraBars.LinkPersistInfo(Me.btnReserveringenOpHeleDagen), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAnnuleringen), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnaantalNachten, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.bntShowMoreButtons)})
        Me.BarSubItem1.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.BarSubItem1.Name = "BarSubItem1"
        Me.BarSubItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnAankomstdagen
        '
        Me.btnAankomstdagen.Caption = "Aankomstdagen"
        Me.btnAankomstdagen.Id = 18
        Me.btnAankomstdagen.ImageOptions.Image = My.Resources.Resources.table_selection_column
        Me.btnAankomstdagen.ImageOptions.SvgImage = My.Resources.svgImages.table_selection_column
        Me.btnAankomstdagen.Name = "btnAankomstdagen"
        '
        'btnDagen
        '
        Me.btnDagen.BindableChecked = True
        Me.btnDagen.Caption = "&Dagen"
        Me.btnDagen.Checked = True
        Me.btnDagen.Id = 14
        Me.btnDagen.ImageOptions.Image = My.Resources.Resources.calendar_31
        Me.btnDagen.ImageOptions.SvgImage = My.Resources.svgImages.calendar_31
        Me.btnDagen.Name = "btnDagen"
        '
        'btnWeken
        '
        Me.btnWeken.Caption = "&Weken"
        Me.btnWeken.Id = 15
        Me.btnWeken.ImageOptions.Image = My.Resources.Resources.calendar_7
        Me.btnWeken.ImageOptions.SvgImage = My.Resources.svgImages.calendar_7
        Me.btnWeken.Name = "btnWeken"
        '
        'btnVakanties
        '
        Me.btnVakanties.Caption = "Vakanties"
        Me.btnVakanties.Id = 52
        Me.btnVakanties.ImageOptions.Image = My.Resources.Resources.palm
        Me.btnVakanties.ImageOptions.SvgImage = My.Resources.svgImages.palm_tree
        Me.btnVakanties.Name = "btnVakanties"
        '
        'btnUren
        '
        Me.btnUren.Id = 48
        Me.btnUren.ImageOptions.Image = My.Resources.Resources.clock
        Me.btnUren.ImageOptions.SvgImage = My.Resources.svgImages.clock
        Me.btnUren.Name = "btnUren"
        '
        'btnIconenTonen
        '
        Me.btnIconenTonen.Id = 47
        Me.btnIconenTonen.ImageOptions.Image = CType(resources.GetObject("btnIconenTonen.ImageOptions.Image"), System.Drawing.Image)
        Me.btnIconenTonen.ImageOptions.LargeImage = CType(resources.GetObject("btnIconenTonen.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnIconenTonen.ImageOptions.SvgImage = My.Resources.svgImages.showicons
        Me.btnIconenTonen.Name = "btnIconenTonen"
        '
        'btnPlanboardStyle
        '
        Me.btnPlanboardStyle.Id = 49
        Me.btnPlanboardStyle.ImageOptions.Image = CType(resources.GetObject("btnPlanboardStyle.ImageOptions.Image"), System.Drawing.Image)
        Me.btnPlanboardStyle.ImageOptions.LargeImage = CType(resources.GetObject("btnPlanboardStyle.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnPlanboardStyle.ImageOptions.SvgImage = CType(resources.GetObject("btnPlanboardStyle.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnPlanboardStyle.Name = "btnPlanboardStyle"
        '
        'btnAutoHeight
        '
        Me.btnAutoHeight.Id = 50
        Me.btnAutoHeight.ImageOptions.Image = CType(resources.GetObject("btnAutoHeight.ImageOptions.Image"), System.Drawing.Image)
        Me.btnAutoHeight.ImageOptions.LargeImage = CType(resources.GetObject("btnAutoHeight.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnAutoHeight.ImageOptions.SvgImage = My.Resources.svgImages.fit_to_height
        Me.btnAutoHeight.Name = "btnAutoHeight"
        Me.btnAutoHeight.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnReserveringenOpHeleDagen
        '
        Me.btnReserveringenOpHeleDagen.Caption = "Reserveringen op hele dagen"
        Me.btnReserveringenOpHeleDagen.Id = 54
        Me.btnReserveringenOpHeleDagen.Name = "btnReserveringenOpHeleDagen"
        '
        'btnAnnuleringen
        '
        Me.btnAnnuleringen.Caption = "Annuleringen"
        Me.btnAnnuleringen.Id = 55
        Me.btnAnnuleringen.ImageOptions.SvgImage = My.Resources.svgImages.document_delete_svg
        Me.btnAnnuleringen.Name = "btnAnnuleringen"
        '
        'btnaantalNachten
        '
        Me.btnaantalNachten.Edit = Me.RepositoryItemComboBox1
        Me.btnaantalNachten.EditWidth = 120
        Me.btnaantalNachten.Id = 40
        Me.btnaantalNachten.Name = "btnaantalNachten"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"1 dag", "3 dagen", "7 dagen", "14 dagen", "30 dagen", "Maximaal"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'bntShowMoreButtons
        '
        Me.bntShowMoreButtons.Caption = "Toon 'Meer' knoppen"
        Me.bntShowMoreButtons.Id = 56
        Me.bntShowMoreButtons.Name = "bntShowMoreButtons"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Id = 46
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.AutoSize = True
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.Weken
        Me.StandaloneBarDockControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(867, 53)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.Weken
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.barDockControlTop.Size = New System.Drawing.Size(1217, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 644)
        Me.barDockControlBottom.Manager = Me.Weken
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1217, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.Weken
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 644)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1217, 0)
        Me.barDockControlRight.Manager = Me.Weken
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 644)
        '
        'ViewNavigatorZoomInItem1
        '
        Me.ViewNavigatorZoomInItem1.GroupIndex = 1
        Me.ViewNavigatorZoomInItem1.Id = 8
        Me.ViewNavigatorZoomInItem1.ImageOptions.Image = CType(resources.GetObject("ViewNavigatorZoomInItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.ViewNavigatorZoomInItem1.ImageOptions.LargeImage = CType(resources.GetObject("ViewNavigatorZoomInItem1.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.ViewNavigatorZoomInItem1.Name = "ViewNavigatorZoomInItem1"
        Me.ViewNavigatorZoomInItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'ViewNavigatorZoomOutItem1
        '
        Me.ViewNavigatorZoomOutItem1.GroupIndex = 1
        Me.ViewNavigatorZoomOutItem1.Id = 9
        Me.ViewNavigatorZoomOutItem1.ImageOptions.Image = CType(resources.GetObject("ViewNavigatorZoomOutItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.ViewNavigatorZoomOutItem1.ImageOptions.LargeImage = CType(resources.GetObject("ViewNavigatorZoomOutItem1.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.ViewNavigatorZoomOutItem1.Name = "ViewNavigatorZoomOutItem1"
        Me.ViewNavigatorZoomOutItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem1.Caption = "Aankomstdagen"
        Me.BarButtonItem1.Id = 17
        Me.BarButtonItem1.ImageOptions.Image = My.Resources.Resources.table_selection_column
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'NewAppointmentItem1
        '
        Me.NewAppointmentItem1.Id = 25
        Me.NewAppointmentItem1.Name = "NewAppointmentItem1"
        '
        'NewRecurringAppointmentItem1
        '
        Me.NewRecurringAppointmentItem1.Id = 26
        Me.NewRecurringAppointmentItem1.Name = "NewRecurringAppointmentItem1"
        '
        'ViewZoomInItem1
        '
        Me.ViewZoomInItem1.Id = 27
        Me.ViewZoomInItem1.Name = "ViewZoomInItem1"
        '
        'ViewZoomOutItem1
        '
        Me.ViewZoomOutItem1.Id = 28
        Me.ViewZoomOutItem1.Name = "ViewZoomOutItem1"
        '
        'SwitchToDayViewItem1
        '
        Me.SwitchToDayViewItem1.Id = 29
        Me.SwitchToDayViewItem1.Name = "SwitchToDayViewItem1"
        '
        'SwitchToWorkWeekViewItem1
        '
        Me.SwitchToWorkWeekViewItem1.Id = 30
        Me.SwitchToWorkWeekViewItem1.Name = "SwitchToWorkWeekViewItem1"
        '
        'SwitchToWeekViewItem1
        '
        Me.SwitchToWeekViewItem1.Id = 31
        Me.SwitchToWeekViewItem1.Name = "SwitchToWeekViewItem1"
        '
        'SwitchToMonthViewItem1
        '
        Me.SwitchToMonthViewItem1.Id = 32
        Me.SwitchToMonthViewItem1.Name = "SwitchToMonthViewItem1"
        '
        'SwitchToTimelineViewItem1
        '
        Me.SwitchToTimelineViewItem1.Id = 33
        Me.SwitchToTimelineViewItem1.Name = "SwitchToTimelineViewItem1"
        '
        'SwitchToGanttViewItem1
        '
        Me.SwitchToGanttViewItem1.Id = 34
        Me.SwitchToGanttViewItem1.Name = "SwitchToGanttViewItem1"
        '
        'GroupByNoneItem1
        '
        Me.GroupByNoneItem1.Id = 35
        Me.GroupByNoneItem1.Name = "GroupByNoneItem1"
        '
        'GroupByDateItem1
        '
        Me.GroupByDateItem1.Id = 36
        Me.GroupByDateItem1.Name = "GroupByDateItem1"
        '
        'GroupByResourceItem1
        '
        Me.GroupByResourceItem1.Id = 37
        Me.GroupByResourceItem1.Name = "GroupByResourceItem1"
        '
        'btnAutomatischeHoogte
        '
        Me.btnAutomatischeHoogte.Caption = "Automatische hoogte"
        Me.btnAutomatischeHoogte.Id = 39
        Me.btnAutomatischeHoogte.ImageOptions.Image = My.Resources.Resources.table_selection_row
        Me.btnAutomatischeHoogte.Name = "btnAutomatischeHoogte"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Vrij"
        Me.BarButtonItem4.Id = 43
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.AutoHeight = False
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        '
        'DockManager1
        '
        Me.DockManager1.AutoHideContainers.AddRange(New DevExpress.XtraBars.Docking.AutoHideContainer() {Me.hideContainerRight})
        Me.DockManager1.DockingOptions.HidePanelsImmediately = DevExpress.XtraBars.Docking.Helpers.HidePanelsImmediatelyMode.Always
        Me.DockManager1.DockModeVS2005FadeFramesCount = 0
        Me.DockManager1.DockModeVS2005FadeSpeed = 0
        Me.DockManager1.Form = Me
        Me.DockManager1.LayoutVersion = "3.0"
        Me.DockManager1.MenuManager = Me.Weken
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        '
        'hideContainerRight
        '
        Me.hideContainerRight.BackColor = System.Drawing.Color.White
        Me.hideContainerRight.Controls.Add(Me.DockReserveringen)
        Me.hideContainerRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.hideContainerRight.Location = New System.Drawing.Point(1196, 0)
        Me.hideContainerRight.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.hideContainerRight.Name = "hideContainerRight"
        Me.hideContainerRight.Size = New System.Drawing.Size(21, 644)
        '
        'DockReserveringen
        '
        Me.DockReserveringen.Controls.Add(Me.DockPanel1_Container)
        Me.DockReserveringen.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.DockReserveringen.ID = New System.Guid("037f2c4f-8b91-46c4-8194-4abc85fcdd48")
        Me.DockReserveringen.Location = New System.Drawing.Point(912, 0)
        Me.DockReserveringen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DockReserveringen.Name = "DockReserveringen"
        Me.DockReserveringen.Options.AllowDockFill = False
        Me.DockReserveringen.Options.AllowFloating = False
        Me.DockReserveringen.Options.FloatOnDblClick = False
        Me.DockReserveringen.Options.ShowCloseButton = False
        Me.DockReserveringen.Options.ShowMaximizeButton = False
        Me.DockReserveringen.OriginalSize = New System.Drawing.Size(243, 200)
        Me.DockReserveringen.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.DockReserveringen.SavedIndex = 0
        Me.DockReserveringen.Size = New System.Drawing.Size(284, 644)
        Me.DockReserveringen.Text = "Download reserveringen"
        Me.DockReserveringen.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Controls.Add(Me.usrDownloadReserveringen)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(4, 26)
        Me.DockPanel1_Container.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(277, 615)
        Me.DockPanel1_Container.TabIndex = 0
        '
        'usrDownloadReserveringen
        '
        Me.usrDownloadReserveringen.DisableNotify = False
        Me.usrDownloadReserveringen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.usrDownloadReserveringen.Location = New System.Drawing.Point(0, 0)
        Me.usrDownloadReserveringen.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.usrDownloadReserveringen.Name = "usrDownloadReserveringen"
        Me.usrDownloadReserveringen.ReserveringenCount = 0
        Me.usrDownloadReserveringen.Size = New System.Drawing.Size(277, 615)
        Me.usrDownloadReserveringen.TabIndex = 0
        '
        'DockAlerts
        '
        Me.DockAlerts.Controls.Add(Me.DockAlerts_Container)
        Me.DockAlerts.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.DockAlerts.ID = New System.Guid("986bb62f-ee0f-49a4-91c8-1b47daf06bfa")
        Me.DockAlerts.Location = New System.Drawing.Point(0, 0)
        Me.DockAlerts.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.DockAlerts.Name = "DockAlerts"
        Me.DockAlerts.Options.AllowDockFill = False
        Me.DockAlerts.Options.AllowFloating = False
        Me.DockAlerts.Options.FloatOnDblClick = False
        Me.DockAlerts.Options.ShowCloseButton = False
        Me.DockAlerts.Options.ShowMaximizeButton = False
        Me.DockAlerts.OriginalSize = New System.Drawing.Size(243, 200)
        Me.DockAlerts.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.DockAlerts.SavedIndex = 0
        Me.DockAlerts.Size = New System.Drawing.Size(405, 1073)
        Me.DockAlerts.Text = "Meldingen"
        Me.DockAlerts.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        '
        'DockAlerts_Container
        '
        Me.DockAlerts_Container.Controls.Add(Me.usrAlerts)
        Me.DockAlerts_Container.Location = New System.Drawing.Point(8, 52)
        Me.DockAlerts_Container.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.DockAlerts_Container.Name = "DockAlerts_Container"
        Me.DockAlerts_Container.Size = New System.Drawing.Size(392, 1015)
        Me.DockAlerts_Container.TabIndex = 0
        '
        'usrAlerts
        '
        Me.usrAlerts.AlertCount = 0
        Me.usrAlerts.AutoSize = True
        Me.usrAlerts.DisableNotify = False
        Me.usrAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.usrAlerts.Location = New System.Drawing.Point(0, 0)
        Me.usrAlerts.Margin = New System.Windows.Forms.Padding(7, 8, 7, 8)
        Me.usrAlerts.Name = "usrAlerts"
        Me.usrAlerts.Size = New System.Drawing.Size(392, 1015)
        Me.usrAlerts.TabIndex = 0
        '
        'DateNavigator1
        '
        Me.DateNavigator1.BoldAppointmentDates = False
        Me.DateNavigator1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateNavigator1.CellPadding = New System.Windows.Forms.Padding(2)
        Me.DateNavigator1.DateTime = New Date(2016, 1, 1, 0, 0, 0, 0)
        Me.DateNavigator1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateNavigator1.EditValue = New Date(2016, 1, 1, 0, 0, 0, 0)
        Me.DateNavigator1.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.DateNavigator1.HighlightHolidays = False
        Me.DateNavigator1.Location = New System.Drawing.Point(0, 0)
        Me.DateNavigator1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DateNavigator1.Name = "DateNavigator1"
        Me.DateNavigator1.Padding = New System.Windows.Forms.Padding(0)
        Me.DateNavigator1.SchedulerControl = Me.SchedulerControl1
        Me.DateNavigator1.Size = New System.Drawing.Size(233, 292)
        Me.DateNavigator1.TabIndex = 1
        Me.DateNavigator1.WeekNumberRule = DevExpress.XtraEditors.Controls.WeekNumberRule.FirstFourDayWeek
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel1
        Me.SplitContainerControl1.Location = New System.Drawing.Point(104, 48)
        Me.SplitContainerControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.SplitContainerControl2)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.SchedulerControl1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.StandaloneBarDockControl1)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1110, 565)
        Me.SplitContainerControl1.SplitterPosition = 233
        Me.SplitContainerControl1.TabIndex = 2
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'SplitContainerControl2
        '
        Me.SplitContainerControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl2.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerControl2.Horizontal = False
        Me.SplitContainerControl2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SplitContainerControl2.Name = "SplitContainerControl2"
        '
        'SplitContainerControl2.Panel1
        '
        Me.SplitContainerControl2.Panel1.Controls.Add(Me.UsrFilter1)
        Me.SplitContainerControl2.Panel1.Text = "Panel1"
        '
        'SplitContainerControl2.Panel2
        '
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.DateNavigator1)
        Me.SplitContainerControl2.Panel2.Text = "Panel2"
        Me.SplitContainerControl2.Size = New System.Drawing.Size(233, 565)
        Me.SplitContainerControl2.SplitterPosition = 292
        Me.SplitContainerControl2.TabIndex = 2
        Me.SplitContainerControl2.Text = "SplitContainerControl2"
        '
        'UsrFilter1
        '
        Me.UsrFilter1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrFilter1.Kenmerken = Nothing
        Me.UsrFilter1.Location = New System.Drawing.Point(0, 0)
        Me.UsrFilter1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.UsrFilter1.Name = "UsrFilter1"
        Me.UsrFilter1.Size = New System.Drawing.Size(233, 263)
        Me.UsrFilter1.TabIndex = 0
        '
        'SchedulerBarController1
        '
        Me.SchedulerBarController1.BarItems.Add(Me.NewAppointmentItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.NewRecurringAppointmentItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.NavigateViewBackwardItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.NavigateViewForwardItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.GotoTodayItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.ViewZoomInItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.ViewZoomOutItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.SwitchToDayViewItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.SwitchToWorkWeekViewItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.SwitchToWeekViewItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.SwitchToMonthViewItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.SwitchToTimelineViewItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.SwitchToGanttViewItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.GroupByNoneItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.GroupByDateItem1)
        Me.SchedulerBarController1.BarItems.Add(Me.GroupByResourceItem1)
        Me.SchedulerBarController1.Control = Me.SchedulerControl1
        '
        'BarCheckItem3
        '
        Me.BarCheckItem3.Caption = "Aankomstdagen"
        Me.BarCheckItem3.Id = 18
        Me.BarCheckItem3.ImageOptions.Image = My.Resources.Resources.table_selection_column
        Me.BarCheckItem3.Name = "BarCheckItem3"
        '
        'TabbedView1
        '
        Me.TabbedView1.Appearance.Options.UseImage = True
        Me.TabbedView1.DocumentGroups.AddRange(New DevExpress.XtraBars.Docking2010.Views.Tabbed.DocumentGroup() {Me.DocumentGroup1})
        Me.TabbedView1.Documents.AddRange(New DevExpress.XtraBars.Docking2010.Views.BaseDocument() {Me.Planbord, Me.Reserveringen, Me.Gasten, Me.PrijzenBeheerTab, Me.ChannelReservations, Me.Takenlijst, Me.documentBerichten})
        Me.TabbedView1.EnableFreeLayoutMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.TabbedView1.OptionsLayout.LayoutVersion = "4.1"
        Me.TabbedView1.OptionsLayout.PropertiesRestoreMode = DevExpress.XtraBars.Docking2010.Views.PropertiesRestoreMode.ImagesAndStringTags
        DockingContainer1.Element = Me.DocumentGroup1
        Me.TabbedView1.RootContainer.Nodes.AddRange(New DevExpress.XtraBars.Docking2010.Views.Tabbed.DockingContainer() {DockingContainer1})
        Me.TabbedView1.UseLoadingIndicator = DevExpress.Utils.DefaultBoolean.[False]
        '
        'DocumentManager1
        '
        Me.DocumentManager1.ContainerControl = Me
        Me.DocumentManager1.ShowThumbnailsInTaskBar = DevExpress.Utils.DefaultBoolean.[False]
        Me.DocumentManager1.View = Me.TabbedView1
        Me.DocumentManager1.ViewCollection.AddRange(New DevExpress.XtraBars.Docking2010.Views.BaseView() {Me.TabbedView1})
        '
        'ImageCollection1
        '
        Me.ImageCollection1.Images.AddRange(New DevExpress.Utils.DefaultImage() {New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("user.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("user.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("user.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("home.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("home.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("home.png"), 192)})})
        Me.ImageCollection1.Owner = Me
        Me.ImageCollection1.Stream = CType(resources.GetObject("ImageCollection1.Stream"), DevExpress.Utils.DPIAwareImageCollectionStreamer)
        '
        'documentBerichten
        '
        Me.documentBerichten.Caption = "Chat"
        Me.documentBerichten.ControlName = "documentBerichten"
        '
        'usrReserveringenAccommodaties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.hideContainerRight)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "usrReserveringenAccommodaties"
        Me.Size = New System.Drawing.Size(1217, 644)
        CType(Me.DocumentGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planbord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrijzenBeheerTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Reserveringen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gasten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChannelReservations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Takenlijst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SchedulerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SchedulerStorage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReserveringLijstItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Weken, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hideContainerRight.ResumeLayout(False)
        Me.DockReserveringen.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        Me.DockAlerts.ResumeLayout(False)
        Me.DockAlerts_Container.ResumeLayout(False)
        Me.DockAlerts_Container.PerformLayout()
        CType(Me.DateNavigator1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel2.ResumeLayout(False)
        Me.SplitContainerControl1.Panel2.PerformLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.SplitContainerControl2.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerControl2.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.ResumeLayout(False)
        CType(Me.SchedulerBarController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.documentBerichten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
