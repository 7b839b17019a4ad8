Partial Class usrArrangementEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Arrangement, ViewUpdateArgs)

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TimeRuler1 As DevExpress.XtraScheduler.TimeRuler = New DevExpress.XtraScheduler.TimeRuler()
        Dim TimeScaleYear2 As DevExpress.XtraScheduler.TimeScaleYear = New DevExpress.XtraScheduler.TimeScaleYear()
        Dim TimeScaleQuarter1 As DevExpress.XtraScheduler.TimeScaleQuarter = New DevExpress.XtraScheduler.TimeScaleQuarter()
        Dim TimeScaleMonth1 As DevExpress.XtraScheduler.TimeScaleMonth = New DevExpress.XtraScheduler.TimeScaleMonth()
        Dim TimeScaleWeek1 As DevExpress.XtraScheduler.TimeScaleWeek = New DevExpress.XtraScheduler.TimeScaleWeek()
        Dim TimeScaleDay1 As DevExpress.XtraScheduler.TimeScaleDay = New DevExpress.XtraScheduler.TimeScaleDay()
        Dim TimeScaleHour1 As DevExpress.XtraScheduler.TimeScaleHour = New DevExpress.XtraScheduler.TimeScaleHour()
        Dim TimeScale15Minutes1 As DevExpress.XtraScheduler.TimeScale15Minutes = New DevExpress.XtraScheduler.TimeScale15Minutes()
        Dim TimeRuler2 As DevExpress.XtraScheduler.TimeRuler = New DevExpress.XtraScheduler.TimeRuler()
        Me.pnlMain = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabTalen = New DevExpress.XtraTab.XtraTabPage()
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.tabMemo = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupMemo = New DevExpress.XtraEditors.GroupControl()
        Me.txtMemo = New DevExpress.XtraRichEdit.RichEditControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.btnAfbeeldingToevoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAfbeeldingWijzigen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAfbeeldingVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl2 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabAccommodaties = New DevExpress.XtraTab.XtraTabPage()
        Me.btnUitvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAanvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.GridControlAccommodaties = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAccommodaties = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabKosten = New DevExpress.XtraTab.XtraTabPage()
        Me.btnKostenUitvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.btnKostenAanvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GridControlExtraKosten = New DevExpress.XtraGrid.GridControl()
        Me.GridViewExtraKosten = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabOnline = New DevExpress.XtraTab.XtraTabPage()
        Me.tabLandOnline = New DevExpress.XtraTab.XtraTabControl()
        Me.tabLandOnlineOmschrijving = New DevExpress.XtraTab.XtraTabPage()
        Me.tabAfbeeldingen = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.AccommodatieAfbeeldingBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LayoutView1 = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        Me.LayoutViewColumn1 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_LayoutViewColumn1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colId = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colId = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colAccommodatie = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colAccommodatie = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colAfbeelding = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.layoutViewField_colAfbeelding = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colNaam = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colNaam = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colBeschrijving = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colBeschrijving = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colAccommodatieRecord = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colAccommodatieRecord = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colValidateWhenSaving = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colValidateWhenSaving = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colIsLoaded = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colIsLoaded = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colIsNew = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colIsNew = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colIsDirty = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colIsDirty = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colTableName = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colTableName = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colProviderName = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colProviderName = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colNullExceptionMessage = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colNullExceptionMessage = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colInvalidTypeExceptionMessage = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colInvalidTypeExceptionMessage = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.colLengthExceptionMessage = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        Me.layoutViewField_colLengthExceptionMessage = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        Me.LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        Me.RepositoryItemImageEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        Me.tabPrijzen = New DevExpress.XtraTab.XtraTabPage()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridControlPrijzen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewPrijzen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.SchedulerControl2 = New DevExpress.XtraScheduler.SchedulerControl()
        Me.SchedulerStorage1 = New DevExpress.XtraScheduler.SchedulerStorage(Me.components)
        Me.GroupAccommodatie = New DevExpress.XtraEditors.GroupControl()
        Me.chkNeedConfirm = New DevExpress.XtraEditors.CheckEdit()
        Me.chkShowOnArrangementPage = New DevExpress.XtraEditors.CheckEdit()
        Me.cmbVerplichtRateplan = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblVerplichtRateplan = New DevExpress.XtraEditors.LabelControl()
        Me.chkAccommodationIncluded = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.grpActief = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.chkAankomstdagen = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.lblMaxAantalNachten = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxAantalNachten = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinAantalNachten = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtActieStart = New DevExpress.XtraEditors.DateEdit()
        Me.txtAankomstTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtActieEinde = New DevExpress.XtraEditors.DateEdit()
        Me.txtAankomstVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinAantalNachten = New DevExpress.XtraEditors.SpinEdit()
        Me.txtKortingHuur = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelNaam = New DevExpress.XtraEditors.LabelControl()
        Me.cmbPrijstype = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.OmschrijvingenPanel = New DevExpress.XtraEditors.PanelControl()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.LabelOmschrijving = New DevExpress.XtraEditors.LabelControl()
        Me.PanelOnlineOmschrijving = New DevExpress.XtraEditors.PanelControl()
        Me.OnlineOmschrijving = New DevExpress.XtraEditors.MemoEdit()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.chkShowInBookPage = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.tabTalen.SuspendLayout()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        Me.tabMemo.SuspendLayout()
        CType(Me.GroupMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupMemo.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabAccommodaties.SuspendLayout()
        CType(Me.GridControlAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabKosten.SuspendLayout()
        CType(Me.GridControlExtraKosten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewExtraKosten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOnline.SuspendLayout()
        CType(Me.tabLandOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLandOnline.SuspendLayout()
        Me.tabAfbeeldingen.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccommodatieAfbeeldingBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colAccommodatie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colAfbeelding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colNaam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colBeschrijving, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colAccommodatieRecord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colValidateWhenSaving, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colIsLoaded, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colIsNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colIsDirty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colTableName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colNullExceptionMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colInvalidTypeExceptionMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.layoutViewField_colLengthExceptionMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPrijzen.SuspendLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel2.SuspendLayout()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.GridControlPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SchedulerControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SchedulerStorage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupAccommodatie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupAccommodatie.SuspendLayout()
        CType(Me.chkNeedConfirm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowOnArrangementPage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVerplichtRateplan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAccommodationIncluded.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpActief, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpActief.SuspendLayout()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxAantalNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieStart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieStart.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieEinde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieEinde.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinAantalNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKortingHuur.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPrijstype.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OmschrijvingenPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingenPanel.SuspendLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelOnlineOmschrijving, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOnlineOmschrijving.SuspendLayout()
        CType(Me.OnlineOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowInBookPage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlMain.Controls.Add(Me.XtraTabControl2)
        Me.pnlMain.Controls.Add(Me.XtraTabControl1)
        Me.pnlMain.Controls.Add(Me.GroupAccommodatie)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1077, 671)
        Me.pnlMain.TabIndex = 0
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(600, 3)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.tabTalen
        Me.XtraTabControl2.Size = New System.Drawing.Size(474, 300)
        Me.XtraTabControl2.TabIndex = 2
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabTalen, Me.tabMemo})
        '
        'tabTalen
        '
        Me.tabTalen.Controls.Add(Me.tabOmschrijvingen)
        Me.tabTalen.Name = "tabTalen"
        Me.tabTalen.Size = New System.Drawing.Size(472, 275)
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = CType(3, DevExpress.XtraTab.TabHeaderLocation)
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(3, 3)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage1
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(459, 265)
        Me.tabOmschrijvingen.TabIndex = 0
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(457, 240)
        Me.XtraTabPage1.Text = "Nederland"
        '
        'tabMemo
        '
        Me.tabMemo.Controls.Add(Me.GroupMemo)
        Me.tabMemo.Name = "tabMemo"
        Me.tabMemo.PageVisible = False
        Me.tabMemo.Size = New System.Drawing.Size(472, 256)
        Me.tabMemo.Text = "Memo"
        '
        'GroupMemo
        '
        Me.GroupMemo.Controls.Add(Me.txtMemo)
        Me.GroupMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupMemo.Location = New System.Drawing.Point(0, 0)
        Me.GroupMemo.Name = "GroupMemo"
        Me.GroupMemo.Size = New System.Drawing.Size(472, 256)
        Me.GroupMemo.TabIndex = 1
        Me.GroupMemo.Text = "Memo"
        '
        'txtMemo
        '
        Me.txtMemo.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.txtMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemo.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.txtMemo.Location = New System.Drawing.Point(2, 23)
        Me.txtMemo.MenuManager = Me.BarManager1
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(468, 231)
        Me.txtMemo.TabIndex = 0
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl2)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnAfbeeldingToevoegen, Me.btnAfbeeldingVerwijderen, Me.btnAfbeeldingWijzigen})
        Me.BarManager1.MaxItemId = 3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Afbeelding"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.FloatLocation = New System.Drawing.Point(292, 357)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnAfbeeldingToevoegen), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAfbeeldingWijzigen), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAfbeeldingVerwijderen)})
        Me.Bar1.OptionsBar.AllowRename = True
        Me.Bar1.OptionsBar.DrawBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl2
        Me.Bar1.Text = "Afbeelding"
        '
        'btnAfbeeldingToevoegen
        '
        Me.btnAfbeeldingToevoegen.Caption = "Toevoegen"
        Me.btnAfbeeldingToevoegen.Id = 0
        Me.btnAfbeeldingToevoegen.Name = "btnAfbeeldingToevoegen"
        Me.btnAfbeeldingToevoegen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'btnAfbeeldingWijzigen
        '
        Me.btnAfbeeldingWijzigen.Caption = "Wijzigen"
        Me.btnAfbeeldingWijzigen.Id = 2
        Me.btnAfbeeldingWijzigen.Name = "btnAfbeeldingWijzigen"
        Me.btnAfbeeldingWijzigen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'btnAfbeeldingVerwijderen
        '
        Me.btnAfbeeldingVerwijderen.Caption = "Verwijderen"
        Me.btnAfbeeldingVerwijderen.Id = 1
        Me.btnAfbeeldingVerwijderen.Name = "btnAfbeeldingVerwijderen"
        Me.btnAfbeeldingVerwijderen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'StandaloneBarDockControl2
        '
        Me.StandaloneBarDockControl2.CausesValidation = False
        Me.StandaloneBarDockControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl2.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl2.Manager = Me.BarManager1
        Me.StandaloneBarDockControl2.Name = "StandaloneBarDockControl2"
        Me.StandaloneBarDockControl2.Size = New System.Drawing.Size(1064, 23)
        Me.StandaloneBarDockControl2.Text = "StandaloneBarDockControl2"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1077, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 671)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1077, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 671)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1077, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 671)
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 309)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabAccommodaties
        Me.XtraTabControl1.Size = New System.Drawing.Size(1066, 358)
        Me.XtraTabControl1.TabIndex = 3
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabAccommodaties, Me.tabKosten, Me.tabOnline, Me.tabAfbeeldingen, Me.tabPrijzen})
        '
        'tabAccommodaties
        '
        Me.tabAccommodaties.Controls.Add(Me.btnUitvinken)
        Me.tabAccommodaties.Controls.Add(Me.btnAanvinken)
        Me.tabAccommodaties.Controls.Add(Me.LabelControl7)
        Me.tabAccommodaties.Controls.Add(Me.GridControlAccommodaties)
        Me.tabAccommodaties.Name = "tabAccommodaties"
        Me.tabAccommodaties.Size = New System.Drawing.Size(1064, 333)
        Me.tabAccommodaties.Text = "Accommodaties"
        '
        'btnUitvinken
        '
        Me.btnUitvinken.Location = New System.Drawing.Point(199, 4)
        Me.btnUitvinken.Name = "btnUitvinken"
        Me.btnUitvinken.Size = New System.Drawing.Size(75, 23)
        Me.btnUitvinken.TabIndex = 7
        Me.btnUitvinken.Text = "Uitvinken"
        '
        'btnAanvinken
        '
        Me.btnAanvinken.Location = New System.Drawing.Point(118, 4)
        Me.btnAanvinken.Name = "btnAanvinken"
        Me.btnAanvinken.Size = New System.Drawing.Size(75, 23)
        Me.btnAanvinken.TabIndex = 6
        Me.btnAanvinken.Text = "Aanvinken"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(15, 9)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(97, 13)
        Me.LabelControl7.TabIndex = 5
        Me.LabelControl7.Text = "Geselecteerde rijen:"
        '
        'GridControlAccommodaties
        '
        Me.GridControlAccommodaties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlAccommodaties.Location = New System.Drawing.Point(4, 33)
        Me.GridControlAccommodaties.MainView = Me.GridViewAccommodaties
        Me.GridControlAccommodaties.Name = "GridControlAccommodaties"
        Me.GridControlAccommodaties.Size = New System.Drawing.Size(1050, 297)
        Me.GridControlAccommodaties.TabIndex = 4
        Me.GridControlAccommodaties.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAccommodaties})
        '
        'GridViewAccommodaties
        '
        Me.GridViewAccommodaties.DetailHeight = 239
        Me.GridViewAccommodaties.FixedLineWidth = 1
        Me.GridViewAccommodaties.GridControl = Me.GridControlAccommodaties
        Me.GridViewAccommodaties.Name = "GridViewAccommodaties"
        Me.GridViewAccommodaties.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewAccommodaties.OptionsFind.AlwaysVisible = True
        Me.GridViewAccommodaties.OptionsSelection.MultiSelect = True
        Me.GridViewAccommodaties.OptionsView.ColumnAutoWidth = False
        Me.GridViewAccommodaties.OptionsView.ShowDetailButtons = False
        Me.GridViewAccommodaties.OptionsView.ShowGroupPanel = False
        '
        'tabKosten
        '
        Me.tabKosten.Controls.Add(Me.btnKostenUitvinken)
        Me.tabKosten.Controls.Add(Me.btnKostenAanvinken)
        Me.tabKosten.Controls.Add(Me.LabelControl1)
        Me.tabKosten.Controls.Add(Me.GridControlExtraKosten)
        Me.tabKosten.Name = "tabKosten"
        Me.tabKosten.Size = New System.Drawing.Size(1064, 352)
        Me.tabKosten.Text = "Kosten"
        '
        'btnKostenUitvinken
        '
        Me.btnKostenUitvinken.Location = New System.Drawing.Point(200, 4)
        Me.btnKostenUitvinken.Name = "btnKostenUitvinken"
        Me.btnKostenUitvinken.Size = New System.Drawing.Size(75, 23)
        Me.btnKostenUitvinken.TabIndex = 11
        Me.btnKostenUitvinken.Text = "Uitvinken"
        '
        'btnKostenAanvinken
        '
        Me.btnKostenAanvinken.Location = New System.Drawing.Point(119, 4)
        Me.btnKostenAanvinken.Name = "btnKostenAanvinken"
        Me.btnKostenAanvinken.Size = New System.Drawing.Size(75, 23)
        Me.btnKostenAanvinken.TabIndex = 10
        Me.btnKostenAanvinken.Text = "Aanvinken"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(16, 9)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(97, 13)
        Me.LabelControl1.TabIndex = 9
        Me.LabelControl1.Text = "Geselecteerde rijen:"
        '
        'GridControlExtraKosten
        '
        Me.GridControlExtraKosten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlExtraKosten.Location = New System.Drawing.Point(5, 33)
        Me.GridControlExtraKosten.MainView = Me.GridViewExtraKosten
        Me.GridControlExtraKosten.Name = "GridControlExtraKosten"
        Me.GridControlExtraKosten.Size = New System.Drawing.Size(1050, 316)
        Me.GridControlExtraKosten.TabIndex = 8
        Me.GridControlExtraKosten.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewExtraKosten})
        '
        'GridViewExtraKosten
        '
        Me.GridViewExtraKosten.DetailHeight = 239
        Me.GridViewExtraKosten.FixedLineWidth = 1
        Me.GridViewExtraKosten.GridControl = Me.GridControlExtraKosten
        Me.GridViewExtraKosten.Name = "GridViewExtraKosten"
        Me.GridViewExtraKosten.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewExtraKosten.OptionsFind.AlwaysVisible = True
        Me.GridViewExtraKosten.OptionsSelection.MultiSelect = True
        Me.GridViewExtraKosten.OptionsView.ColumnAutoWidth = False
        Me.GridViewExtraKosten.OptionsView.ShowDetailButtons = False
        Me.GridViewExtraKosten.OptionsView.ShowGroupPanel = False
        '
        'tabOnline
        '
        Me.tabOnline.Controls.Add(Me.tabLandOnline)
        Me.tabOnline.Name = "tabOnline"
        Me.tabOnline.Size = New System.Drawing.Size(1064, 352)
        Me.tabOnline.Text = "Online beschrijving"
        '
        'tabLandOnline
        '
        Me.tabLandOnline.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabLandOnline.Location = New System.Drawing.Point(13, 12)
        Me.tabLandOnline.Name = "tabLandOnline"
        Me.tabLandOnline.SelectedTabPage = Me.tabLandOnlineOmschrijving
        Me.tabLandOnline.Size = New System.Drawing.Size(931, 337)
        Me.tabLandOnline.TabIndex = 0
        Me.tabLandOnline.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabLandOnlineOmschrijving})
        '
        'tabLandOnlineOmschrijving
        '
        Me.tabLandOnlineOmschrijving.Name = "tabLandOnlineOmschrijving"
        Me.tabLandOnlineOmschrijving.Size = New System.Drawing.Size(929, 312)
        Me.tabLandOnlineOmschrijving.Text = "Nederland"
        '
        'tabAfbeeldingen
        '
        Me.tabAfbeeldingen.Controls.Add(Me.GridControl1)
        Me.tabAfbeeldingen.Controls.Add(Me.StandaloneBarDockControl2)
        Me.tabAfbeeldingen.Name = "tabAfbeeldingen"
        Me.tabAfbeeldingen.Size = New System.Drawing.Size(1064, 352)
        Me.tabAfbeeldingen.Text = "Afbeeldingen"
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.AccommodatieAfbeeldingBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControl1.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControl1.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControl1.Location = New System.Drawing.Point(0, 23)
        Me.GridControl1.MainView = Me.LayoutView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageEdit1, Me.RepositoryItemPictureEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(1064, 329)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.LayoutView1})
        '
        'AccommodatieAfbeeldingBindingSource
        '
        Me.AccommodatieAfbeeldingBindingSource.DataSource = GetType(Garrofen.Data.Models.ArrangementAfbeelding)
        '
        'LayoutView1
        '
        Me.LayoutView1.CardHorzInterval = 0
        Me.LayoutView1.CardMinSize = New System.Drawing.Size(215, 185)
        Me.LayoutView1.CardVertInterval = 0
        Me.LayoutView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {Me.LayoutViewColumn1, Me.colId, Me.colAccommodatie, Me.colAfbeelding, Me.colNaam, Me.colBeschrijving, Me.colAccommodatieRecord, Me.colValidateWhenSaving, Me.colIsLoaded, Me.colIsNew, Me.colIsDirty, Me.colTableName, Me.colProviderName, Me.colNullExceptionMessage, Me.colInvalidTypeExceptionMessage, Me.colLengthExceptionMessage})
        Me.LayoutView1.DetailHeight = 239
        Me.LayoutView1.GridControl = Me.GridControl1
        Me.LayoutView1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_colId, Me.layoutViewField_colAccommodatie, Me.layoutViewField_colAccommodatieRecord, Me.layoutViewField_colValidateWhenSaving, Me.layoutViewField_colIsLoaded, Me.layoutViewField_colIsNew, Me.layoutViewField_colIsDirty, Me.layoutViewField_colTableName, Me.layoutViewField_colProviderName, Me.layoutViewField_colNullExceptionMessage, Me.layoutViewField_colInvalidTypeExceptionMessage, Me.layoutViewField_colLengthExceptionMessage, Me.layoutViewField_LayoutViewColumn1})
        Me.LayoutView1.Name = "LayoutView1"
        Me.LayoutView1.OptionsBehavior.AllowExpandCollapse = False
        Me.LayoutView1.OptionsBehavior.AllowPanCards = False
        Me.LayoutView1.OptionsBehavior.AllowRuntimeCustomization = False
        Me.LayoutView1.OptionsBehavior.ScrollVisibility = CType(2, DevExpress.XtraGrid.Views.Base.ScrollVisibility)
        Me.LayoutView1.OptionsCustomization.AllowFilter = False
        Me.LayoutView1.OptionsCustomization.AllowSort = False
        Me.LayoutView1.OptionsHeaderPanel.EnableCarouselModeButton = False
        Me.LayoutView1.OptionsHeaderPanel.EnableColumnModeButton = False
        Me.LayoutView1.OptionsHeaderPanel.EnableMultiColumnModeButton = False
        Me.LayoutView1.OptionsHeaderPanel.EnableMultiRowModeButton = False
        Me.LayoutView1.OptionsHeaderPanel.EnablePanButton = False
        Me.LayoutView1.OptionsHeaderPanel.EnableRowModeButton = False
        Me.LayoutView1.OptionsHeaderPanel.EnableSingleModeButton = False
        Me.LayoutView1.OptionsItemText.AlignMode = CType(0, DevExpress.XtraGrid.Views.Layout.FieldTextAlignMode)
        Me.LayoutView1.OptionsView.CardsAlignment = CType(0, DevExpress.XtraGrid.Views.Layout.CardsAlignment)
        Me.LayoutView1.OptionsView.ShowCardCaption = False
        Me.LayoutView1.OptionsView.ShowCardExpandButton = False
        Me.LayoutView1.OptionsView.ShowCardFieldBorders = True
        Me.LayoutView1.OptionsView.ShowCardLines = False
        Me.LayoutView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.LayoutView1.OptionsView.ShowHeaderPanel = False
        Me.LayoutView1.OptionsView.ViewMode = CType(3, DevExpress.XtraGrid.Views.Layout.LayoutViewMode)
        Me.LayoutView1.TemplateCard = Me.LayoutViewCard1
        '
        'LayoutViewColumn1
        '
        Me.LayoutViewColumn1.Caption = "LayoutViewColumn1"
        Me.LayoutViewColumn1.LayoutViewField = Me.layoutViewField_LayoutViewColumn1
        Me.LayoutViewColumn1.MinWidth = 13
        Me.LayoutViewColumn1.Name = "LayoutViewColumn1"
        Me.LayoutViewColumn1.Width = 50
        '
        'layoutViewField_LayoutViewColumn1
        '
        Me.layoutViewField_LayoutViewColumn1.EditorPreferredWidth = 10
        Me.layoutViewField_LayoutViewColumn1.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_LayoutViewColumn1.Name = "layoutViewField_LayoutViewColumn1"
        Me.layoutViewField_LayoutViewColumn1.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_LayoutViewColumn1.TextSize = New System.Drawing.Size(100, 13)
        '
        'colId
        '
        Me.colId.FieldName = "ID"
        Me.colId.LayoutViewField = Me.layoutViewField_colId
        Me.colId.MinWidth = 13
        Me.colId.Name = "colId"
        Me.colId.Width = 50
        '
        'layoutViewField_colId
        '
        Me.layoutViewField_colId.EditorPreferredWidth = 20
        Me.layoutViewField_colId.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colId.Name = "layoutViewField_colId"
        Me.layoutViewField_colId.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colId.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_colId.TextVisible = False
        '
        'colAccommodatie
        '
        Me.colAccommodatie.FieldName = "Accommodatie"
        Me.colAccommodatie.LayoutViewField = Me.layoutViewField_colAccommodatie
        Me.colAccommodatie.MinWidth = 13
        Me.colAccommodatie.Name = "colAccommodatie"
        Me.colAccommodatie.Width = 50
        '
        'layoutViewField_colAccommodatie
        '
        Me.layoutViewField_colAccommodatie.EditorPreferredWidth = 20
        Me.layoutViewField_colAccommodatie.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colAccommodatie.Name = "layoutViewField_colAccommodatie"
        Me.layoutViewField_colAccommodatie.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colAccommodatie.TextSize = New System.Drawing.Size(158, 13)
        '
        'colAfbeelding
        '
        Me.colAfbeelding.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.colAfbeelding.FieldName = "Afbeelding"
        Me.colAfbeelding.LayoutViewField = Me.layoutViewField_colAfbeelding
        Me.colAfbeelding.MinWidth = 13
        Me.colAfbeelding.Name = "colAfbeelding"
        Me.colAfbeelding.Width = 50
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        Me.RepositoryItemPictureEdit1.PictureStoreMode = DevExpress.XtraEditors.Controls.PictureStoreMode.ByteArray
        Me.RepositoryItemPictureEdit1.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        '
        'layoutViewField_colAfbeelding
        '
        Me.layoutViewField_colAfbeelding.EditorPreferredWidth = 205
        Me.layoutViewField_colAfbeelding.Location = New System.Drawing.Point(0, 40)
        Me.layoutViewField_colAfbeelding.MaxSize = New System.Drawing.Size(300, 180)
        Me.layoutViewField_colAfbeelding.MinSize = New System.Drawing.Size(20, 22)
        Me.layoutViewField_colAfbeelding.Name = "layoutViewField_colAfbeelding"
        Me.layoutViewField_colAfbeelding.Size = New System.Drawing.Size(211, 141)
        Me.layoutViewField_colAfbeelding.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.layoutViewField_colAfbeelding.TextLocation = CType(3, DevExpress.Utils.Locations)
        Me.layoutViewField_colAfbeelding.TextSize = New System.Drawing.Size(0, 0)
        Me.layoutViewField_colAfbeelding.TextVisible = False
        '
        'colNaam
        '
        Me.colNaam.FieldName = "Naam"
        Me.colNaam.LayoutViewField = Me.layoutViewField_colNaam
        Me.colNaam.MinWidth = 13
        Me.colNaam.Name = "colNaam"
        Me.colNaam.Width = 50
        '
        'layoutViewField_colNaam
        '
        Me.layoutViewField_colNaam.EditorPreferredWidth = 139
        Me.layoutViewField_colNaam.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colNaam.Name = "layoutViewField_colNaam"
        Me.layoutViewField_colNaam.Size = New System.Drawing.Size(211, 20)
        Me.layoutViewField_colNaam.TextSize = New System.Drawing.Size(61, 13)
        '
        'colBeschrijving
        '
        Me.colBeschrijving.FieldName = "Beschrijving"
        Me.colBeschrijving.LayoutViewField = Me.layoutViewField_colBeschrijving
        Me.colBeschrijving.MinWidth = 13
        Me.colBeschrijving.Name = "colBeschrijving"
        Me.colBeschrijving.Width = 50
        '
        'layoutViewField_colBeschrijving
        '
        Me.layoutViewField_colBeschrijving.EditorPreferredWidth = 139
        Me.layoutViewField_colBeschrijving.Location = New System.Drawing.Point(0, 20)
        Me.layoutViewField_colBeschrijving.Name = "layoutViewField_colBeschrijving"
        Me.layoutViewField_colBeschrijving.Size = New System.Drawing.Size(211, 20)
        Me.layoutViewField_colBeschrijving.TextSize = New System.Drawing.Size(61, 13)
        '
        'colAccommodatieRecord
        '
        Me.colAccommodatieRecord.FieldName = "AccommodatieRecord"
        Me.colAccommodatieRecord.LayoutViewField = Me.layoutViewField_colAccommodatieRecord
        Me.colAccommodatieRecord.MinWidth = 13
        Me.colAccommodatieRecord.Name = "colAccommodatieRecord"
        Me.colAccommodatieRecord.Width = 50
        '
        'layoutViewField_colAccommodatieRecord
        '
        Me.layoutViewField_colAccommodatieRecord.EditorPreferredWidth = 20
        Me.layoutViewField_colAccommodatieRecord.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colAccommodatieRecord.Name = "layoutViewField_colAccommodatieRecord"
        Me.layoutViewField_colAccommodatieRecord.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colAccommodatieRecord.TextSize = New System.Drawing.Size(158, 13)
        '
        'colValidateWhenSaving
        '
        Me.colValidateWhenSaving.FieldName = "ValidateWhenSaving"
        Me.colValidateWhenSaving.LayoutViewField = Me.layoutViewField_colValidateWhenSaving
        Me.colValidateWhenSaving.MinWidth = 13
        Me.colValidateWhenSaving.Name = "colValidateWhenSaving"
        Me.colValidateWhenSaving.Width = 50
        '
        'layoutViewField_colValidateWhenSaving
        '
        Me.layoutViewField_colValidateWhenSaving.EditorPreferredWidth = 20
        Me.layoutViewField_colValidateWhenSaving.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colValidateWhenSaving.Name = "layoutViewField_colValidateWhenSaving"
        Me.layoutViewField_colValidateWhenSaving.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colValidateWhenSaving.TextSize = New System.Drawing.Size(158, 13)
        '
        'colIsLoaded
        '
        Me.colIsLoaded.FieldName = "IsLoaded"
        Me.colIsLoaded.LayoutViewField = Me.layoutViewField_colIsLoaded
        Me.colIsLoaded.MinWidth = 13
        Me.colIsLoaded.Name = "colIsLoaded"
        Me.colIsLoaded.Width = 50
        '
        'layoutViewField_colIsLoaded
        '
        Me.layoutViewField_colIsLoaded.EditorPreferredWidth = 20
        Me.layoutViewField_colIsLoaded.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colIsLoaded.Name = "layoutViewField_colIsLoaded"
        Me.layoutViewField_colIsLoaded.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colIsLoaded.TextSize = New System.Drawing.Size(158, 13)
        '
        'colIsNew
        '
        Me.colIsNew.FieldName = "IsNew"
        Me.colIsNew.LayoutViewField = Me.layoutViewField_colIsNew
        Me.colIsNew.MinWidth = 13
        Me.colIsNew.Name = "colIsNew"
        Me.colIsNew.Width = 50
        '
        'layoutViewField_colIsNew
        '
        Me.layoutViewField_colIsNew.EditorPreferredWidth = 20
        Me.layoutViewField_colIsNew.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colIsNew.Name = "layoutViewField_colIsNew"
        Me.layoutViewField_colIsNew.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colIsNew.TextSize = New System.Drawing.Size(158, 13)
        '
        'colIsDirty
        '
        Me.colIsDirty.FieldName = "IsDirty"
        Me.colIsDirty.LayoutViewField = Me.layoutViewField_colIsDirty
        Me.colIsDirty.MinWidth = 13
        Me.colIsDirty.Name = "colIsDirty"
        Me.colIsDirty.OptionsColumn.ReadOnly = True
        Me.colIsDirty.Width = 50
        '
        'layoutViewField_colIsDirty
        '
        Me.layoutViewField_colIsDirty.EditorPreferredWidth = 20
        Me.layoutViewField_colIsDirty.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colIsDirty.Name = "layoutViewField_colIsDirty"
        Me.layoutViewField_colIsDirty.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colIsDirty.TextSize = New System.Drawing.Size(158, 13)
        '
        'colTableName
        '
        Me.colTableName.FieldName = "TableName"
        Me.colTableName.LayoutViewField = Me.layoutViewField_colTableName
        Me.colTableName.MinWidth = 13
        Me.colTableName.Name = "colTableName"
        Me.colTableName.OptionsColumn.ReadOnly = True
        Me.colTableName.Width = 50
        '
        'layoutViewField_colTableName
        '
        Me.layoutViewField_colTableName.EditorPreferredWidth = 20
        Me.layoutViewField_colTableName.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colTableName.Name = "layoutViewField_colTableName"
        Me.layoutViewField_colTableName.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colTableName.TextSize = New System.Drawing.Size(158, 13)
        '
        'colProviderName
        '
        Me.colProviderName.FieldName = "ProviderName"
        Me.colProviderName.LayoutViewField = Me.layoutViewField_colProviderName
        Me.colProviderName.MinWidth = 13
        Me.colProviderName.Name = "colProviderName"
        Me.colProviderName.OptionsColumn.ReadOnly = True
        Me.colProviderName.Width = 50
        '
        'layoutViewField_colProviderName
        '
        Me.layoutViewField_colProviderName.EditorPreferredWidth = 20
        Me.layoutViewField_colProviderName.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colProviderName.Name = "layoutViewField_colProviderName"
        Me.layoutViewField_colProviderName.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colProviderName.TextSize = New System.Drawing.Size(158, 13)
        '
        'colNullExceptionMessage
        '
        Me.colNullExceptionMessage.FieldName = "NullExceptionMessage"
        Me.colNullExceptionMessage.LayoutViewField = Me.layoutViewField_colNullExceptionMessage
        Me.colNullExceptionMessage.MinWidth = 13
        Me.colNullExceptionMessage.Name = "colNullExceptionMessage"
        Me.colNullExceptionMessage.OptionsColumn.ReadOnly = True
        Me.colNullExceptionMessage.Width = 50
        '
        'layoutViewField_colNullExceptionMessage
        '
        Me.layoutViewField_colNullExceptionMessage.EditorPreferredWidth = 20
        Me.layoutViewField_colNullExceptionMessage.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colNullExceptionMessage.Name = "layoutViewField_colNullExceptionMessage"
        Me.layoutViewField_colNullExceptionMessage.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colNullExceptionMessage.TextSize = New System.Drawing.Size(158, 13)
        '
        'colInvalidTypeExceptionMessage
        '
        Me.colInvalidTypeExceptionMessage.FieldName = "InvalidTypeExceptionMessage"
        Me.colInvalidTypeExceptionMessage.LayoutViewField = Me.layoutViewField_colInvalidTypeExceptionMessage
        Me.colInvalidTypeExceptionMessage.MinWidth = 13
        Me.colInvalidTypeExceptionMessage.Name = "colInvalidTypeExceptionMessage"
        Me.colInvalidTypeExceptionMessage.OptionsColumn.ReadOnly = True
        Me.colInvalidTypeExceptionMessage.Width = 50
        '
        'layoutViewField_colInvalidTypeExceptionMessage
        '
        Me.layoutViewField_colInvalidTypeExceptionMessage.EditorPreferredWidth = 20
        Me.layoutViewField_colInvalidTypeExceptionMessage.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colInvalidTypeExceptionMessage.Name = "layoutViewField_colInvalidTypeExceptionMessage"
        Me.layoutViewField_colInvalidTypeExceptionMessage.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colInvalidTypeExceptionMessage.TextSize = New System.Drawing.Size(158, 13)
        '
        'colLengthExceptionMessage
        '
        Me.colLengthExceptionMessage.FieldName = "LengthExceptionMessage"
        Me.colLengthExceptionMessage.LayoutViewField = Me.layoutViewField_colLengthExceptionMessage
        Me.colLengthExceptionMessage.MinWidth = 13
        Me.colLengthExceptionMessage.Name = "colLengthExceptionMessage"
        Me.colLengthExceptionMessage.OptionsColumn.ReadOnly = True
        Me.colLengthExceptionMessage.Width = 50
        '
        'layoutViewField_colLengthExceptionMessage
        '
        Me.layoutViewField_colLengthExceptionMessage.EditorPreferredWidth = 20
        Me.layoutViewField_colLengthExceptionMessage.Location = New System.Drawing.Point(0, 0)
        Me.layoutViewField_colLengthExceptionMessage.Name = "layoutViewField_colLengthExceptionMessage"
        Me.layoutViewField_colLengthExceptionMessage.Size = New System.Drawing.Size(209, 160)
        Me.layoutViewField_colLengthExceptionMessage.TextSize = New System.Drawing.Size(158, 13)
        '
        'LayoutViewCard1
        '
        Me.LayoutViewCard1.CustomizationFormText = "TemplateCard"
        Me.LayoutViewCard1.GroupBordersVisible = False
        Me.LayoutViewCard1.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.layoutViewField_colNaam, Me.layoutViewField_colAfbeelding, Me.layoutViewField_colBeschrijving})
        Me.LayoutViewCard1.Name = "LayoutViewCard1"
        Me.LayoutViewCard1.OptionsItemText.TextToControlDistance = 5
        Me.LayoutViewCard1.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        Me.LayoutViewCard1.Text = "TemplateCard"
        '
        'RepositoryItemImageEdit1
        '
        Me.RepositoryItemImageEdit1.AutoHeight = False
        Me.RepositoryItemImageEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageEdit1.Name = "RepositoryItemImageEdit1"
        '
        'tabPrijzen
        '
        Me.tabPrijzen.Controls.Add(Me.SplitContainerControl1)
        Me.tabPrijzen.Name = "tabPrijzen"
        Me.tabPrijzen.Size = New System.Drawing.Size(1064, 352)
        Me.tabPrijzen.Text = "Prijzen"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GridControlPrijzen)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.SchedulerControl2)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1064, 352)
        Me.SplitContainerControl1.SplitterPosition = 142
        Me.SplitContainerControl1.TabIndex = 2
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'GridControlPrijzen
        '
        Me.GridControlPrijzen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlPrijzen.Location = New System.Drawing.Point(0, 0)
        Me.GridControlPrijzen.MainView = Me.GridViewPrijzen
        Me.GridControlPrijzen.MenuManager = Me.BarManager1
        Me.GridControlPrijzen.Name = "GridControlPrijzen"
        Me.GridControlPrijzen.Size = New System.Drawing.Size(1064, 142)
        Me.GridControlPrijzen.TabIndex = 0
        Me.GridControlPrijzen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewPrijzen})
        '
        'GridViewPrijzen
        '
        Me.GridViewPrijzen.DetailHeight = 239
        Me.GridViewPrijzen.FixedLineWidth = 1
        Me.GridViewPrijzen.GridControl = Me.GridControlPrijzen
        Me.GridViewPrijzen.Name = "GridViewPrijzen"
        Me.GridViewPrijzen.OptionsBehavior.Editable = False
        Me.GridViewPrijzen.OptionsCustomization.AllowGroup = False
        Me.GridViewPrijzen.OptionsView.ColumnAutoWidth = False
        Me.GridViewPrijzen.OptionsView.ShowGroupPanel = False
        '
        'SchedulerControl2
        '
        Me.SchedulerControl2.ActiveViewType = DevExpress.XtraScheduler.SchedulerViewType.Timeline
        Me.SchedulerControl2.DataStorage = Me.SchedulerStorage1
        Me.SchedulerControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SchedulerControl2.GroupType = DevExpress.XtraScheduler.SchedulerGroupType.Resource
        Me.SchedulerControl2.Location = New System.Drawing.Point(0, 0)
        Me.SchedulerControl2.MenuManager = Me.BarManager1
        Me.SchedulerControl2.Name = "SchedulerControl2"
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentCopy = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentCreate = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentDelete = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentDrag = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentDragBetweenResources = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentMultiSelect = False
        Me.SchedulerControl2.OptionsCustomization.AllowAppointmentResize = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsCustomization.AllowDisplayAppointmentDependencyForm = CType(1, DevExpress.XtraScheduler.AllowDisplayAppointmentDependencyForm)
        Me.SchedulerControl2.OptionsCustomization.AllowInplaceEditor = DevExpress.XtraScheduler.UsedAppointmentType.None
        Me.SchedulerControl2.OptionsView.ResourceHeaders.RotateCaption = False
        Me.SchedulerControl2.Size = New System.Drawing.Size(1064, 200)
        Me.SchedulerControl2.Start = New Date(2016, 5, 13, 0, 0, 0, 0)
        Me.SchedulerControl2.TabIndex = 0
        Me.SchedulerControl2.Text = "SchedulerControl2"
        '
        'SchedulerControl2.Views.DayView
        '
        Me.SchedulerControl2.Views.DayView.Enabled = False
        Me.SchedulerControl2.Views.DayView.TimeRulers.Add(TimeRuler1)
        '
        'SchedulerControl2.Views.GanttView
        '
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.AppointmentAutoHeight = True
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.ContinueArrowDisplayType = CType(0, DevExpress.XtraScheduler.AppointmentContinueArrowDisplayType)
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.EndTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.PercentCompleteDisplayType = CType(3, DevExpress.XtraScheduler.PercentCompleteDisplayType)
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.ShowRecurrence = False
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.ShowReminder = False
        Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions.StartTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        Me.SchedulerControl2.Views.GanttView.CellsAutoHeightOptions.AutoHeightMode = CType(1, DevExpress.XtraScheduler.SchedulerCellAutoHeightMode)
        Me.SchedulerControl2.Views.GanttView.CellsAutoHeightOptions.Enabled = True
        Me.SchedulerControl2.Views.GanttView.ShowMoreButtons = False
        Me.SchedulerControl2.Views.GanttView.TimeIndicatorDisplayOptions.Visibility = CType(0, DevExpress.XtraScheduler.TimeIndicatorVisibility)
        '
        'SchedulerControl2.Views.MonthView
        '
        Me.SchedulerControl2.Views.MonthView.Enabled = False
        '
        'SchedulerControl2.Views.TimelineView
        '
        Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions.AppointmentAutoHeight = True
        Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions.AppointmentHeight = 20
        Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions.ContinueArrowDisplayType = CType(0, DevExpress.XtraScheduler.AppointmentContinueArrowDisplayType)
        Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions.EndTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions.ShowRecurrence = False
        Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions.ShowReminder = False
        Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions.SnapToCellsMode = CType(2, DevExpress.XtraScheduler.AppointmentSnapToCellsMode)
        Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions.StartTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        Me.SchedulerControl2.Views.TimelineView.CellsAutoHeightOptions.AutoHeightMode = CType(1, DevExpress.XtraScheduler.SchedulerCellAutoHeightMode)
        Me.SchedulerControl2.Views.TimelineView.CellsAutoHeightOptions.Enabled = True
        Me.SchedulerControl2.Views.TimelineView.DisplayName = ""
        Me.SchedulerControl2.Views.TimelineView.NavigationButtonVisibility = CType(2, DevExpress.XtraScheduler.NavigationButtonVisibility)
        Me.SchedulerControl2.Views.TimelineView.ResourcesPerPage = 10
        TimeScaleYear2.Enabled = False
        TimeScaleQuarter1.Enabled = False
        TimeScaleMonth1.Enabled = False
        TimeScaleWeek1.Enabled = False
        TimeScaleHour1.Enabled = False
        TimeScale15Minutes1.Enabled = False
        Me.SchedulerControl2.Views.TimelineView.Scales.Add(TimeScaleYear2)
        Me.SchedulerControl2.Views.TimelineView.Scales.Add(TimeScaleQuarter1)
        Me.SchedulerControl2.Views.TimelineView.Scales.Add(TimeScaleMonth1)
        Me.SchedulerControl2.Views.TimelineView.Scales.Add(TimeScaleWeek1)
        Me.SchedulerControl2.Views.TimelineView.Scales.Add(TimeScaleDay1)
        Me.SchedulerControl2.Views.TimelineView.Scales.Add(TimeScaleHour1)
        Me.SchedulerControl2.Views.TimelineView.Scales.Add(TimeScale15Minutes1)
        Me.SchedulerControl2.Views.TimelineView.ShowMoreButtons = False
        Me.SchedulerControl2.Views.TimelineView.TimelineScrollBarVisible = True
        '
        'SchedulerControl2.Views.WeekView
        '
        Me.SchedulerControl2.Views.WeekView.Enabled = False
        '
        'SchedulerControl2.Views.WorkWeekView
        '
        Me.SchedulerControl2.Views.WorkWeekView.Enabled = False
        Me.SchedulerControl2.Views.WorkWeekView.TimeRulers.Add(TimeRuler2)
        '
        'SchedulerControl2.Views.YearView
        '
        Me.SchedulerControl2.Views.YearView.UseOptimizedScrolling = False
        '
        'GroupAccommodatie
        '
        Me.GroupAccommodatie.Controls.Add(Me.chkShowInBookPage)
        Me.GroupAccommodatie.Controls.Add(Me.chkNeedConfirm)
        Me.GroupAccommodatie.Controls.Add(Me.chkShowOnArrangementPage)
        Me.GroupAccommodatie.Controls.Add(Me.cmbVerplichtRateplan)
        Me.GroupAccommodatie.Controls.Add(Me.lblVerplichtRateplan)
        Me.GroupAccommodatie.Controls.Add(Me.chkAccommodationIncluded)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl9)
        Me.GroupAccommodatie.Controls.Add(Me.grpActief)
        Me.GroupAccommodatie.Controls.Add(Me.lblMaxAantalNachten)
        Me.GroupAccommodatie.Controls.Add(Me.txtMaxAantalNachten)
        Me.GroupAccommodatie.Controls.Add(Me.lblMinAantalNachten)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl3)
        Me.GroupAccommodatie.Controls.Add(Me.txtActieStart)
        Me.GroupAccommodatie.Controls.Add(Me.txtAankomstTotEnMet)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl5)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl4)
        Me.GroupAccommodatie.Controls.Add(Me.txtActieEinde)
        Me.GroupAccommodatie.Controls.Add(Me.txtAankomstVanaf)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl6)
        Me.GroupAccommodatie.Controls.Add(Me.txtMinAantalNachten)
        Me.GroupAccommodatie.Controls.Add(Me.txtKortingHuur)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl2)
        Me.GroupAccommodatie.Controls.Add(Me.txtNaam)
        Me.GroupAccommodatie.Controls.Add(Me.LabelNaam)
        Me.GroupAccommodatie.Controls.Add(Me.cmbPrijstype)
        Me.GroupAccommodatie.Location = New System.Drawing.Point(3, 3)
        Me.GroupAccommodatie.Name = "GroupAccommodatie"
        Me.GroupAccommodatie.Size = New System.Drawing.Size(591, 300)
        Me.GroupAccommodatie.TabIndex = 0
        Me.GroupAccommodatie.Text = "Arrangement"
        '
        'chkNeedConfirm
        '
        Me.chkNeedConfirm.Location = New System.Drawing.Point(301, 272)
        Me.chkNeedConfirm.MenuManager = Me.BarManager1
        Me.chkNeedConfirm.Name = "chkNeedConfirm"
        Me.chkNeedConfirm.Properties.Caption = "Gast moet voorwaarden in omschrijving accepteren"
        Me.chkNeedConfirm.Size = New System.Drawing.Size(285, 20)
        Me.chkNeedConfirm.TabIndex = 45
        '
        'chkShowOnArrangementPage
        '
        Me.chkShowOnArrangementPage.Location = New System.Drawing.Point(301, 220)
        Me.chkShowOnArrangementPage.MenuManager = Me.BarManager1
        Me.chkShowOnArrangementPage.Name = "chkShowOnArrangementPage"
        Me.chkShowOnArrangementPage.Properties.Caption = "Tonen in arrangementen overzicht website"
        Me.chkShowOnArrangementPage.Size = New System.Drawing.Size(232, 20)
        Me.chkShowOnArrangementPage.TabIndex = 44
        '
        'cmbVerplichtRateplan
        '
        Me.cmbVerplichtRateplan.Location = New System.Drawing.Point(128, 253)
        Me.cmbVerplichtRateplan.Name = "cmbVerplichtRateplan"
        Me.cmbVerplichtRateplan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbVerplichtRateplan.Properties.Items.AddRange(New Object() {"Korting / Toeslag", "Fixed huurbedrag", "Fixed totaalbedrag"})
        Me.cmbVerplichtRateplan.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbVerplichtRateplan.Size = New System.Drawing.Size(140, 20)
        Me.cmbVerplichtRateplan.TabIndex = 43
        '
        'lblVerplichtRateplan
        '
        Me.lblVerplichtRateplan.Location = New System.Drawing.Point(16, 256)
        Me.lblVerplichtRateplan.Name = "lblVerplichtRateplan"
        Me.lblVerplichtRateplan.Size = New System.Drawing.Size(88, 13)
        Me.lblVerplichtRateplan.TabIndex = 42
        Me.lblVerplichtRateplan.Text = "Verplicht rateplan:"
        '
        'chkAccommodationIncluded
        '
        Me.chkAccommodationIncluded.Location = New System.Drawing.Point(128, 231)
        Me.chkAccommodationIncluded.MenuManager = Me.BarManager1
        Me.chkAccommodationIncluded.Name = "chkAccommodationIncluded"
        Me.chkAccommodationIncluded.Properties.Caption = "Accommodatie inbegrepen"
        Me.chkAccommodationIncluded.Size = New System.Drawing.Size(159, 20)
        Me.chkAccommodationIncluded.TabIndex = 41
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(16, 57)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl9.TabIndex = 39
        Me.LabelControl9.Text = "Prijstype:"
        '
        'grpActief
        '
        Me.grpActief.Controls.Add(Me.LabelControl8)
        Me.grpActief.Controls.Add(Me.chkAankomstdagen)
        Me.grpActief.Location = New System.Drawing.Point(301, 33)
        Me.grpActief.Name = "grpActief"
        Me.grpActief.Size = New System.Drawing.Size(184, 181)
        Me.grpActief.TabIndex = 38
        Me.grpActief.Text = "Aankomst op"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(10, 254)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl8.TabIndex = 5
        '
        'chkAankomstdagen
        '
        Me.chkAankomstdagen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAankomstdagen.CheckOnClick = True
        Me.chkAankomstdagen.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", "Monday"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", "Tuesday"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", "Wednesday"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", "Thursday"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", "Friday"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", "Saturday"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("64", "Sunday")})
        Me.chkAankomstdagen.Location = New System.Drawing.Point(9, 33)
        Me.chkAankomstdagen.Name = "chkAankomstdagen"
        Me.chkAankomstdagen.Size = New System.Drawing.Size(169, 144)
        Me.chkAankomstdagen.TabIndex = 0
        '
        'lblMaxAantalNachten
        '
        Me.lblMaxAantalNachten.Location = New System.Drawing.Point(16, 211)
        Me.lblMaxAantalNachten.Name = "lblMaxAantalNachten"
        Me.lblMaxAantalNachten.Size = New System.Drawing.Size(103, 13)
        Me.lblMaxAantalNachten.TabIndex = 36
        Me.lblMaxAantalNachten.Text = "Max. aantal nachten:"
        '
        'txtMaxAantalNachten
        '
        Me.txtMaxAantalNachten.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxAantalNachten.Location = New System.Drawing.Point(128, 209)
        Me.txtMaxAantalNachten.Name = "txtMaxAantalNachten"
        Me.txtMaxAantalNachten.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxAantalNachten.Properties.DisplayFormat.FormatString = "d"
        Me.txtMaxAantalNachten.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.txtMaxAantalNachten.Properties.EditFormat.FormatString = "d"
        Me.txtMaxAantalNachten.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.txtMaxAantalNachten.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtMaxAantalNachten.Properties.IsFloatValue = False
        Me.txtMaxAantalNachten.Properties.Mask.EditMask = "N00"
        Me.txtMaxAantalNachten.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtMaxAantalNachten.Size = New System.Drawing.Size(99, 20)
        Me.txtMaxAantalNachten.TabIndex = 37
        '
        'lblMinAantalNachten
        '
        Me.lblMinAantalNachten.Location = New System.Drawing.Point(16, 190)
        Me.lblMinAantalNachten.Name = "lblMinAantalNachten"
        Me.lblMinAantalNachten.Size = New System.Drawing.Size(99, 13)
        Me.lblMinAantalNachten.TabIndex = 34
        Me.lblMinAantalNachten.Text = "Min. aantal nachten:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(16, 168)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(104, 13)
        Me.LabelControl3.TabIndex = 32
        Me.LabelControl3.Text = "Aankomst tot en met:"
        '
        'txtActieStart
        '
        Me.txtActieStart.EditValue = Nothing
        Me.txtActieStart.Location = New System.Drawing.Point(128, 99)
        Me.txtActieStart.Name = "txtActieStart"
        Me.txtActieStart.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtActieStart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtActieStart.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtActieStart.Size = New System.Drawing.Size(99, 20)
        Me.txtActieStart.TabIndex = 27
        '
        'txtAankomstTotEnMet
        '
        Me.txtAankomstTotEnMet.EditValue = Nothing
        Me.txtAankomstTotEnMet.Location = New System.Drawing.Point(128, 166)
        Me.txtAankomstTotEnMet.Name = "txtAankomstTotEnMet"
        Me.txtAankomstTotEnMet.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAankomstTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAankomstTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAankomstTotEnMet.Size = New System.Drawing.Size(99, 20)
        Me.txtAankomstTotEnMet.TabIndex = 33
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(16, 102)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl5.TabIndex = 26
        Me.LabelControl5.Text = "Start op:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(15, 145)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(82, 13)
        Me.LabelControl4.TabIndex = 30
        Me.LabelControl4.Text = "Aankomst vanaf:"
        '
        'txtActieEinde
        '
        Me.txtActieEinde.EditValue = Nothing
        Me.txtActieEinde.Location = New System.Drawing.Point(128, 121)
        Me.txtActieEinde.Name = "txtActieEinde"
        Me.txtActieEinde.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtActieEinde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtActieEinde.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtActieEinde.Size = New System.Drawing.Size(99, 20)
        Me.txtActieEinde.TabIndex = 29
        '
        'txtAankomstVanaf
        '
        Me.txtAankomstVanaf.EditValue = Nothing
        Me.txtAankomstVanaf.Location = New System.Drawing.Point(128, 143)
        Me.txtAankomstVanaf.Name = "txtAankomstVanaf"
        Me.txtAankomstVanaf.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAankomstVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAankomstVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAankomstVanaf.Size = New System.Drawing.Size(99, 20)
        Me.txtAankomstVanaf.TabIndex = 31
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(16, 124)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl6.TabIndex = 28
        Me.LabelControl6.Text = "Eindigt op:"
        '
        'txtMinAantalNachten
        '
        Me.txtMinAantalNachten.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinAantalNachten.Location = New System.Drawing.Point(128, 188)
        Me.txtMinAantalNachten.Name = "txtMinAantalNachten"
        Me.txtMinAantalNachten.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinAantalNachten.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtMinAantalNachten.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtMinAantalNachten.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtMinAantalNachten.Properties.IsFloatValue = False
        Me.txtMinAantalNachten.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtMinAantalNachten.Size = New System.Drawing.Size(99, 20)
        Me.txtMinAantalNachten.TabIndex = 35
        '
        'txtKortingHuur
        '
        Me.txtKortingHuur.Location = New System.Drawing.Point(128, 77)
        Me.txtKortingHuur.Name = "txtKortingHuur"
        Me.txtKortingHuur.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtKortingHuur.Properties.Mask.EditMask = "P"
        Me.txtKortingHuur.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtKortingHuur.Size = New System.Drawing.Size(104, 20)
        Me.txtKortingHuur.TabIndex = 25
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(16, 80)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl2.TabIndex = 24
        Me.LabelControl2.Text = "Korting op huur:"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(128, 32)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNaam.Size = New System.Drawing.Size(140, 20)
        Me.txtNaam.TabIndex = 1
        '
        'LabelNaam
        '
        Me.LabelNaam.Location = New System.Drawing.Point(15, 33)
        Me.LabelNaam.Name = "LabelNaam"
        Me.LabelNaam.Size = New System.Drawing.Size(31, 13)
        Me.LabelNaam.TabIndex = 0
        Me.LabelNaam.Text = "Naam:"
        '
        'cmbPrijstype
        '
        Me.cmbPrijstype.Location = New System.Drawing.Point(128, 54)
        Me.cmbPrijstype.Name = "cmbPrijstype"
        Me.cmbPrijstype.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPrijstype.Properties.Items.AddRange(New Object() {"Korting / Toeslag", "Fixed huurbedrag", "Fixed totaalbedrag"})
        Me.cmbPrijstype.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbPrijstype.Size = New System.Drawing.Size(140, 20)
        Me.cmbPrijstype.TabIndex = 40
        '
        'OmschrijvingenPanel
        '
        Me.OmschrijvingenPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.OmschrijvingenPanel.Controls.Add(Me.txtOmschrijving)
        Me.OmschrijvingenPanel.Controls.Add(Me.LabelOmschrijving)
        Me.OmschrijvingenPanel.Location = New System.Drawing.Point(116, 58)
        Me.OmschrijvingenPanel.Name = "OmschrijvingenPanel"
        Me.OmschrijvingenPanel.Size = New System.Drawing.Size(253, 64)
        Me.OmschrijvingenPanel.TabIndex = 0
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmschrijving.Location = New System.Drawing.Point(82, 3)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Properties.MaxLength = 255
        Me.txtOmschrijving.Size = New System.Drawing.Size(150, 20)
        Me.txtOmschrijving.TabIndex = 1
        '
        'LabelOmschrijving
        '
        Me.LabelOmschrijving.Location = New System.Drawing.Point(6, 6)
        Me.LabelOmschrijving.Name = "LabelOmschrijving"
        Me.LabelOmschrijving.Size = New System.Drawing.Size(65, 13)
        Me.LabelOmschrijving.TabIndex = 0
        Me.LabelOmschrijving.Text = "Omschrijving:"
        '
        'PanelOnlineOmschrijving
        '
        Me.PanelOnlineOmschrijving.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelOnlineOmschrijving.Controls.Add(Me.OnlineOmschrijving)
        Me.PanelOnlineOmschrijving.Location = New System.Drawing.Point(375, 15)
        Me.PanelOnlineOmschrijving.Name = "PanelOnlineOmschrijving"
        Me.PanelOnlineOmschrijving.Size = New System.Drawing.Size(569, 321)
        Me.PanelOnlineOmschrijving.TabIndex = 4
        '
        'OnlineOmschrijving
        '
        Me.OnlineOmschrijving.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OnlineOmschrijving.Location = New System.Drawing.Point(0, 0)
        Me.OnlineOmschrijving.Name = "OnlineOmschrijving"
        Me.OnlineOmschrijving.Size = New System.Drawing.Size(569, 321)
        Me.OnlineOmschrijving.TabIndex = 0
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'chkShowInBookPage
        '
        Me.chkShowInBookPage.Location = New System.Drawing.Point(301, 246)
        Me.chkShowInBookPage.MenuManager = Me.BarManager1
        Me.chkShowInBookPage.Name = "chkShowInBookPage"
        Me.chkShowInBookPage.Properties.Caption = "Tonen in boekingspagina website"
        Me.chkShowInBookPage.Size = New System.Drawing.Size(232, 20)
        Me.chkShowInBookPage.TabIndex = 46
        '
        'usrArrangementEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.OmschrijvingenPanel)
        Me.Controls.Add(Me.PanelOnlineOmschrijving)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "usrArrangementEditor"
        Me.Size = New System.Drawing.Size(1077, 671)
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.tabTalen.ResumeLayout(False)
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        Me.tabMemo.ResumeLayout(False)
        CType(Me.GroupMemo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupMemo.ResumeLayout(False)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabAccommodaties.ResumeLayout(False)
        Me.tabAccommodaties.PerformLayout()
        CType(Me.GridControlAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabKosten.ResumeLayout(False)
        Me.tabKosten.PerformLayout()
        CType(Me.GridControlExtraKosten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewExtraKosten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOnline.ResumeLayout(False)
        CType(Me.tabLandOnline, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLandOnline.ResumeLayout(False)
        Me.tabAfbeeldingen.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccommodatieAfbeeldingBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_LayoutViewColumn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colAccommodatie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colAfbeelding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colNaam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colBeschrijving, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colAccommodatieRecord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colValidateWhenSaving, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colIsLoaded, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colIsNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colIsDirty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colTableName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colNullExceptionMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colInvalidTypeExceptionMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.layoutViewField_colLengthExceptionMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutViewCard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPrijzen.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.GridControlPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SchedulerControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SchedulerStorage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupAccommodatie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupAccommodatie.ResumeLayout(False)
        Me.GroupAccommodatie.PerformLayout()
        CType(Me.chkNeedConfirm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowOnArrangementPage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVerplichtRateplan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAccommodationIncluded.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpActief, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpActief.ResumeLayout(False)
        Me.grpActief.PerformLayout()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxAantalNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieStart.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieStart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieEinde.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieEinde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinAantalNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKortingHuur.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPrijstype.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OmschrijvingenPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingenPanel.ResumeLayout(False)
        Me.OmschrijvingenPanel.PerformLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelOnlineOmschrijving, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOnlineOmschrijving.ResumeLayout(False)
        CType(Me.OnlineOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowInBookPage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
