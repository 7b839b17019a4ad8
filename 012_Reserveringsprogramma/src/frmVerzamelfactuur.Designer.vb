Partial Class frmVerzamelfactuur
    Inherits BaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerzamelfactuur))
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.grmHoofd = New DevExpress.XtraEditors.GroupControl()
        Me.lblFactuurDatum = New DevExpress.XtraEditors.LabelControl()
        Me.lblFactuurnummer = New DevExpress.XtraEditors.LabelControl()
        Me.txtFactuurnummer = New DevExpress.XtraEditors.TextEdit()
        Me.cmbFactuurDatum = New DevExpress.XtraEditors.DateEdit()
        Me.cmbKlant = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lblKlant = New DevExpress.XtraEditors.LabelControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ReserveringLijstItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAantal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGuid = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOnlineBetalenID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOnlineBetalenBedrag = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExtraReserveringenCount = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLabel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotaalInclusiefMidWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotaalInclusiefWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotaalInclusiefWeekend = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotaalInclusiefLangerDanWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotaalInclusiefOverig = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurInclusiefMidWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurInclusiefWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurInclusiefWeekend = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurInclusiefLangerDanWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurInclusiefOverig = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurExclusiefMidWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurExclusiefWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurExclusiefWeekend = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurExclusiefLangerDanWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurExclusiefOverig = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenInclusiefMidWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenInclusiefWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenInclusiefWeekend = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenInclusiefLangerDanWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenInclusiefOverig = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenExclusiefMidWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenExclusiefWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenExclusiefWeekend = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenExclusiefLangerDanWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenExclusiefOverig = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colOpenstaand = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBeschrijving = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAccommodatieCodes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAccommodaties = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAccommodatie = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBronAccommodatieID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBronReserveringID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotaalInclusiefBtw = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBetaald = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurInclusief = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHuurExclusief = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenInclusief = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKostenExclusief = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIngechecked = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGevondenVia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProvisieBedrag = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDatumTijdLaatstGewijzigd = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReserveringnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKlantID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colContactpersoon = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAdres = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPostcode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPlaats = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLand = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTaal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTelefoonThuis = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKlantType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAantalPersonen = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFactuurDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBevestigingDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnnuleringDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVervalDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVlag = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFactuurnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVolwassen = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVrijveld1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVrijveld2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVrijveld3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVrijveld4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVrijveld5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBron = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExternReserveringnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMailen = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBaby = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKleur = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGroep = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVakantie = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTouroperator = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTouroperatorID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTouroperatorProvisieBedrag = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTouroperatorProvisiePercentage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStatusText = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKind = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMemo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEigenKemerk = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAankomstdatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVertrekdatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAantalNachten = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsLangerDanWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsWeekend = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsMidWeek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsOverig = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gpTotalen = New DevExpress.XtraEditors.GroupControl()
        Me.edtBtwOverig = New DevExpress.XtraEditors.CalcEdit()
        Me.lblBtwOverig = New DevExpress.XtraEditors.LabelControl()
        Me.edtBtwHoog = New DevExpress.XtraEditors.CalcEdit()
        Me.lblBtwHoog = New DevExpress.XtraEditors.LabelControl()
        Me.edtBtwLaag = New DevExpress.XtraEditors.CalcEdit()
        Me.lblBtwLaag = New DevExpress.XtraEditors.LabelControl()
        Me.lblTouroperatorProvisieBedrag = New DevExpress.XtraEditors.LabelControl()
        Me.txtTouroperatorProvisieBedrag = New DevExpress.XtraEditors.CalcEdit()
        Me.lblProvisie = New DevExpress.XtraEditors.LabelControl()
        Me.txtProvisieBedr = New DevExpress.XtraEditors.CalcEdit()
        Me.txtTotaalInclBtw = New DevExpress.XtraEditors.CalcEdit()
        Me.lblTotaal = New DevExpress.XtraEditors.LabelControl()
        Me.btnReserveringenToevoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnEmailen = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenuEmailen = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.btnAfdrukken = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenuAfdrukken = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.btnAfdrukvoorbeeld = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenuAfdrukvoorbeeld = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.GridControlBetalingen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewBetalingen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnBetalingToevoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grmHoofd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grmHoofd.SuspendLayout()
        CType(Me.txtFactuurnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFactuurDatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFactuurDatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKlant.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReserveringLijstItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gpTotalen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpTotalen.SuspendLayout()
        CType(Me.edtBtwOverig.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtBtwHoog.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtBtwLaag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTouroperatorProvisieBedrag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvisieBedr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotaalInclBtw.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuEmailen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuAfdrukken, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuAfdrukvoorbeeld, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlBetalingen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewBetalingen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnReserveringenToevoegen, Me.btnEmailen, Me.btnAfdrukken, Me.btnAfdrukvoorbeeld, Me.btnBetalingToevoegen})
        Me.RibbonControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RibbonControl1.MaxItemId = 17
        Me.RibbonControl1.SearchEditItem.EditWidth = 150
        Me.RibbonControl1.SearchEditItem.Id = -5000
        Me.RibbonControl1.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl1.Size = New System.Drawing.Size(1180, 143)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        '
        'grmHoofd
        '
        Me.grmHoofd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grmHoofd.Controls.Add(Me.lblFactuurDatum)
        Me.grmHoofd.Controls.Add(Me.lblFactuurnummer)
        Me.grmHoofd.Controls.Add(Me.txtFactuurnummer)
        Me.grmHoofd.Controls.Add(Me.cmbFactuurDatum)
        Me.grmHoofd.Controls.Add(Me.cmbKlant)
        Me.grmHoofd.Controls.Add(Me.lblKlant)
        Me.grmHoofd.Location = New System.Drawing.Point(12, 5)
        Me.grmHoofd.Name = "grmHoofd"
        Me.grmHoofd.Size = New System.Drawing.Size(781, 119)
        Me.grmHoofd.TabIndex = 2
        Me.grmHoofd.Text = "Factuur"
        '
        'lblFactuurDatum
        '
        Me.lblFactuurDatum.Location = New System.Drawing.Point(14, 84)
        Me.lblFactuurDatum.Name = "lblFactuurDatum"
        Me.lblFactuurDatum.Size = New System.Drawing.Size(67, 13)
        Me.lblFactuurDatum.TabIndex = 16
        Me.lblFactuurDatum.Text = "Factuurdatum"
        '
        'lblFactuurnummer
        '
        Me.lblFactuurnummer.Location = New System.Drawing.Point(14, 58)
        Me.lblFactuurnummer.Name = "lblFactuurnummer"
        Me.lblFactuurnummer.Size = New System.Drawing.Size(75, 13)
        Me.lblFactuurnummer.TabIndex = 14
        Me.lblFactuurnummer.Text = "Factuurnummer"
        '
        'txtFactuurnummer
        '
        Me.txtFactuurnummer.Enabled = False
        Me.txtFactuurnummer.Location = New System.Drawing.Point(104, 55)
        Me.txtFactuurnummer.Name = "txtFactuurnummer"
        Me.txtFactuurnummer.Properties.Mask.EditMask = "f0"
        Me.txtFactuurnummer.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtFactuurnummer.Size = New System.Drawing.Size(145, 20)
        Me.txtFactuurnummer.TabIndex = 13
        '
        'cmbFactuurDatum
        '
        Me.cmbFactuurDatum.EditValue = Nothing
        Me.cmbFactuurDatum.Location = New System.Drawing.Point(104, 81)
        Me.cmbFactuurDatum.Name = "cmbFactuurDatum"
        Me.cmbFactuurDatum.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbFactuurDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbFactuurDatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cmbFactuurDatum.Size = New System.Drawing.Size(145, 20)
        Me.cmbFactuurDatum.TabIndex = 15
        Me.cmbFactuurDatum.TabStop = False
        '
        'cmbKlant
        '
        Me.cmbKlant.EditValue = ""
        Me.cmbKlant.Location = New System.Drawing.Point(104, 27)
        Me.cmbKlant.Name = "cmbKlant"
        EditorButtonImageOptions4.Image = CType(resources.GetObject("EditorButtonImageOptions2.Image"), System.Drawing.Image)
        Me.cmbKlant.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, True, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.cmbKlant.Properties.NullText = ""
        Me.cmbKlant.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.cmbKlant.Size = New System.Drawing.Size(239, 22)
        Me.cmbKlant.TabIndex = 12
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'lblKlant
        '
        Me.lblKlant.Location = New System.Drawing.Point(14, 30)
        Me.lblKlant.Name = "lblKlant"
        Me.lblKlant.Size = New System.Drawing.Size(24, 13)
        Me.lblKlant.TabIndex = 11
        Me.lblKlant.Text = "Klant"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.DataSource = Me.ReserveringLijstItemBindingSource
        Me.GridControl1.Location = New System.Drawing.Point(10, 130)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.RibbonControl1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1156, 302)
        Me.GridControl1.TabIndex = 3
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ReserveringLijstItemBindingSource
        '
        Me.ReserveringLijstItemBindingSource.DataSource = GetType(ReserveringLijstItem)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAantal, Me.colGuid, Me.colOnlineBetalenID, Me.colOnlineBetalenBedrag, Me.colExtraReserveringenCount, Me.colLabel, Me.colTotaalInclusiefMidWeek, Me.colTotaalInclusiefWeek, Me.colTotaalInclusiefWeekend, Me.colTotaalInclusiefLangerDanWeek, Me.colTotaalInclusiefOverig, Me.colHuurInclusiefMidWeek, Me.colHuurInclusiefWeek, Me.colHuurInclusiefWeekend, Me.colHuurInclusiefLangerDanWeek, Me.colHuurInclusiefOverig, Me.colHuurExclusiefMidWeek, Me.colHuurExclusiefWeek, Me.colHuurExclusiefWeekend, Me.colHuurExclusiefLangerDanWeek, Me.colHuurExclusiefOverig, Me.colKostenInclusiefMidWeek, Me.colKostenInclusiefWeek, Me.colKostenInclusiefWeekend, Me.colKostenInclusiefLangerDanWeek, Me.colKostenInclusiefOverig, Me.colKostenExclusiefMidWeek, Me.colKostenExclusiefWeek, Me.colKostenExclusiefWeekend, Me.colKostenExclusiefLangerDanWeek, Me.colKostenExclusiefOverig, Me.colOpenstaand, Me.colBeschrijving, Me.colAccommodatieCodes, Me.colAccommodaties, Me.colAccommodatie, Me.colBronAccommodatieID, Me.colBronReserveringID, Me.colTotaalInclusiefBtw, Me.colBetaald, Me.colHuurInclusief, Me.colHuurExclusief, Me.colKostenInclusief, Me.colKostenExclusief, Me.colIngechecked, Me.colGevondenVia, Me.colProvisieBedrag, Me.colDatumTijdLaatstGewijzigd, Me.colID, Me.colReserveringnummer, Me.colKlantID, Me.colContactpersoon, Me.colAdres, Me.colPostcode, Me.colPlaats, Me.colLand, Me.colTaal, Me.colTelefoonThuis, Me.colEmail, Me.colKlantType, Me.colAantalPersonen, Me.colDatum, Me.colFactuurDatum, Me.colBevestigingDatum, Me.colAnnuleringDatum, Me.colVervalDatum, Me.colVlag, Me.colFactuurnummer, Me.colVolwassen, Me.colVrijveld1, Me.colVrijveld2, Me.colVrijveld3, Me.colVrijveld4, Me.colVrijveld5, Me.colBron, Me.colExternReserveringnummer, Me.colMailen, Me.colBaby, Me.colKleur, Me.colGroep, Me.colVakantie, Me.colTouroperator, Me.colTouroperatorID, Me.colTouroperatorProvisieBedrag, Me.colTouroperatorProvisiePercentage, Me.colStatusText, Me.colStatus, Me.colKind, Me.colMemo, Me.colEigenKemerk, Me.colAankomstdatum, Me.colVertrekdatum, Me.colAantalNachten, Me.colIsLangerDanWeek, Me.colIsWeek, Me.colIsWeekend, Me.colIsMidWeek, Me.colIsOverig})
        Me.GridView1.DetailHeight = 239
        Me.GridView1.FixedLineWidth = 1
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsDetail.AllowZoomDetail = False
        Me.GridView1.OptionsDetail.EnableMasterViewMode = False
        Me.GridView1.OptionsDetail.ShowDetailTabs = False
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowDetailButtons = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colAantal
        '
        Me.colAantal.FieldName = "Aantal"
        Me.colAantal.MinWidth = 13
        Me.colAantal.Name = "colAantal"
        Me.colAantal.OptionsColumn.ReadOnly = True
        Me.colAantal.Width = 50
        '
        'colGuid
        '
        Me.colGuid.FieldName = "Guid"
        Me.colGuid.MinWidth = 13
        Me.colGuid.Name = "colGuid"
        Me.colGuid.Width = 50
        '
        'colOnlineBetalenID
        '
        Me.colOnlineBetalenID.FieldName = "OnlineBetalenID"
        Me.colOnlineBetalenID.MinWidth = 13
        Me.colOnlineBetalenID.Name = "colOnlineBetalenID"
        Me.colOnlineBetalenID.Width = 50
        '
        'colOnlineBetalenBedrag
        '
        Me.colOnlineBetalenBedrag.FieldName = "OnlineBetalenBedrag"
        Me.colOnlineBetalenBedrag.MinWidth = 13
        Me.colOnlineBetalenBedrag.Name = "colOnlineBetalenBedrag"
        Me.colOnlineBetalenBedrag.Width = 50
        '
        'colExtraReserveringenCount
        '
        Me.colExtraReserveringenCount.FieldName = "ExtraReserveringenCount"
        Me.colExtraReserveringenCount.MinWidth = 13
        Me.colExtraReserveringenCount.Name = "colExtraReserveringenCount"
        Me.colExtraReserveringenCount.Width = 50
        '
        'colLabel
        '
        Me.colLabel.FieldName = "Label"
        Me.colLabel.MinWidth = 13
        Me.colLabel.Name = "colLabel"
        Me.colLabel.OptionsColumn.ReadOnly = True
        Me.colLabel.Width = 50
        '
        'colTotaalInclusiefMidWeek
        '
        Me.colTotaalInclusiefMidWeek.FieldName = "TotaalInclusiefMidWeek"
        Me.colTotaalInclusiefMidWeek.MinWidth = 13
        Me.colTotaalInclusiefMidWeek.Name = "colTotaalInclusiefMidWeek"
        Me.colTotaalInclusiefMidWeek.OptionsColumn.ReadOnly = True
        Me.colTotaalInclusiefMidWeek.Width = 50
        '
        'colTotaalInclusiefWeek
        '
        Me.colTotaalInclusiefWeek.FieldName = "TotaalInclusiefWeek"
        Me.colTotaalInclusiefWeek.MinWidth = 13
        Me.colTotaalInclusiefWeek.Name = "colTotaalInclusiefWeek"
        Me.colTotaalInclusiefWeek.OptionsColumn.ReadOnly = True
        Me.colTotaalInclusiefWeek.Width = 50
        '
        'colTotaalInclusiefWeekend
        '
        Me.colTotaalInclusiefWeekend.FieldName = "TotaalInclusiefWeekend"
        Me.colTotaalInclusiefWeekend.MinWidth = 13
        Me.colTotaalInclusiefWeekend.Name = "colTotaalInclusiefWeekend"
        Me.colTotaalInclusiefWeekend.OptionsColumn.ReadOnly = True
        Me.colTotaalInclusiefWeekend.Width = 50
        '
        'colTotaalInclusiefLangerDanWeek
        '
        Me.colTotaalInclusiefLangerDanWeek.FieldName = "TotaalInclusiefLangerDanWeek"
        Me.colTotaalInclusiefLangerDanWeek.MinWidth = 13
        Me.colTotaalInclusiefLangerDanWeek.Name = "colTotaalInclusiefLangerDanWeek"
        Me.colTotaalInclusiefLangerDanWeek.OptionsColumn.ReadOnly = True
        Me.colTotaalInclusiefLangerDanWeek.Width = 50
        '
        'colTotaalInclusiefOverig
        '
        Me.colTotaalInclusiefOverig.FieldName = "TotaalInclusiefOverig"
        Me.colTotaalInclusiefOverig.MinWidth = 13
        Me.colTotaalInclusiefOverig.Name = "colTotaalInclusiefOverig"
        Me.colTotaalInclusiefOverig.OptionsColumn.ReadOnly = True
        Me.colTotaalInclusiefOverig.Width = 50
        '
        'colHuurInclusiefMidWeek
        '
        Me.colHuurInclusiefMidWeek.FieldName = "HuurInclusiefMidWeek"
        Me.colHuurInclusiefMidWeek.MinWidth = 13
        Me.colHuurInclusiefMidWeek.Name = "colHuurInclusiefMidWeek"
        Me.colHuurInclusiefMidWeek.OptionsColumn.ReadOnly = True
        Me.colHuurInclusiefMidWeek.Width = 50
        '
        'colHuurInclusiefWeek
        '
        Me.colHuurInclusiefWeek.FieldName = "HuurInclusiefWeek"
        Me.colHuurInclusiefWeek.MinWidth = 13
        Me.colHuurInclusiefWeek.Name = "colHuurInclusiefWeek"
        Me.colHuurInclusiefWeek.OptionsColumn.ReadOnly = True
        Me.colHuurInclusiefWeek.Width = 50
        '
        'colHuurInclusiefWeekend
        '
        Me.colHuurInclusiefWeekend.FieldName = "HuurInclusiefWeekend"
        Me.colHuurInclusiefWeekend.MinWidth = 13
        Me.colHuurInclusiefWeekend.Name = "colHuurInclusiefWeekend"
        Me.colHuurInclusiefWeekend.OptionsColumn.ReadOnly = True
        Me.colHuurInclusiefWeekend.Width = 50
        '
        'colHuurInclusiefLangerDanWeek
        '
        Me.colHuurInclusiefLangerDanWeek.FieldName = "HuurInclusiefLangerDanWeek"
        Me.colHuurInclusiefLangerDanWeek.MinWidth = 13
        Me.colHuurInclusiefLangerDanWeek.Name = "colHuurInclusiefLangerDanWeek"
        Me.colHuurInclusiefLangerDanWeek.OptionsColumn.ReadOnly = True
        Me.colHuurInclusiefLangerDanWeek.Width = 50
        '
        'colHuurInclusiefOverig
        '
        Me.colHuurInclusiefOverig.FieldName = "HuurInclusiefOverig"
        Me.colHuurInclusiefOverig.MinWidth = 13
        Me.colHuurInclusiefOverig.Name = "colHuurInclusiefOverig"
        Me.colHuurInclusiefOverig.OptionsColumn.ReadOnly = True
        Me.colHuurInclusiefOverig.Width = 50
        '
        'colHuurExclusiefMidWeek
        '
        Me.colHuurExclusiefMidWeek.FieldName = "HuurExclusiefMidWeek"
        Me.colHuurExclusiefMidWeek.MinWidth = 13
        Me.colHuurExclusiefMidWeek.Name = "colHuurExclusiefMidWeek"
        Me.colHuurExclusiefMidWeek.OptionsColumn.ReadOnly = True
        Me.colHuurExclusiefMidWeek.Width = 50
        '
        'colHuurExclusiefWeek
        '
        Me.colHuurExclusiefWeek.FieldName = "HuurExclusiefWeek"
        Me.colHuurExclusiefWeek.MinWidth = 13
        Me.colHuurExclusiefWeek.Name = "colHuurExclusiefWeek"
        Me.colHuurExclusiefWeek.OptionsColumn.ReadOnly = True
        Me.colHuurExclusiefWeek.Width = 50
        '
        'colHuurExclusiefWeekend
        '
        Me.colHuurExclusiefWeekend.FieldName = "HuurExclusiefWeekend"
        Me.colHuurExclusiefWeekend.MinWidth = 13
        Me.colHuurExclusiefWeekend.Name = "colHuurExclusiefWeekend"
        Me.colHuurExclusiefWeekend.OptionsColumn.ReadOnly = True
        Me.colHuurExclusiefWeekend.Width = 50
        '
        'colHuurExclusiefLangerDanWeek
        '
        Me.colHuurExclusiefLangerDanWeek.FieldName = "HuurExclusiefLangerDanWeek"
        Me.colHuurExclusiefLangerDanWeek.MinWidth = 13
        Me.colHuurExclusiefLangerDanWeek.Name = "colHuurExclusiefLangerDanWeek"
        Me.colHuurExclusiefLangerDanWeek.OptionsColumn.ReadOnly = True
        Me.colHuurExclusiefLangerDanWeek.Width = 50
        '
        'colHuurExclusiefOverig
        '
        Me.colHuurExclusiefOverig.FieldName = "HuurExclusiefOverig"
        Me.colHuurExclusiefOverig.MinWidth = 13
        Me.colHuurExclusiefOverig.Name = "colHuurExclusiefOverig"
        Me.colHuurExclusiefOverig.OptionsColumn.ReadOnly = True
        Me.colHuurExclusiefOverig.Width = 50
        '
        'colKostenInclusiefMidWeek
        '
        Me.colKostenInclusiefMidWeek.FieldName = "KostenInclusiefMidWeek"
        Me.colKostenInclusiefMidWeek.MinWidth = 13
        Me.colKostenInclusiefMidWeek.Name = "colKostenInclusiefMidWeek"
        Me.colKostenInclusiefMidWeek.OptionsColumn.ReadOnly = True
        Me.colKostenInclusiefMidWeek.Width = 50
        '
        'colKostenInclusiefWeek
        '
        Me.colKostenInclusiefWeek.FieldName = "KostenInclusiefWeek"
        Me.colKostenInclusiefWeek.MinWidth = 13
        Me.colKostenInclusiefWeek.Name = "colKostenInclusiefWeek"
        Me.colKostenInclusiefWeek.OptionsColumn.ReadOnly = True
        Me.colKostenInclusiefWeek.Width = 50
        '
        'colKostenInclusiefWeekend
        '
        Me.colKostenInclusiefWeekend.FieldName = "KostenInclusiefWeekend"
        Me.colKostenInclusiefWeekend.MinWidth = 13
        Me.colKostenInclusiefWeekend.Name = "colKostenInclusiefWeekend"
        Me.colKostenInclusiefWeekend.OptionsColumn.ReadOnly = True
        Me.colKostenInclusiefWeekend.Width = 50
        '
        'colKostenInclusiefLangerDanWeek
        '
        Me.colKostenInclusiefLangerDanWeek.FieldName = "KostenInclusiefLangerDanWeek"
        Me.colKostenInclusiefLangerDanWeek.MinWidth = 13
        Me.colKostenInclusiefLangerDanWeek.Name = "colKostenInclusiefLangerDanWeek"
        Me.colKostenInclusiefLangerDanWeek.OptionsColumn.ReadOnly = True
        Me.colKostenInclusiefLangerDanWeek.Width = 50
        '
        'colKostenInclusiefOverig
        '
        Me.colKostenInclusiefOverig.FieldName = "KostenInclusiefOverig"
        Me.colKostenInclusiefOverig.MinWidth = 13
        Me.colKostenInclusiefOverig.Name = "colKostenInclusiefOverig"
        Me.colKostenInclusiefOverig.OptionsColumn.ReadOnly = True
        Me.colKostenInclusiefOverig.Width = 50
        '
        'colKostenExclusiefMidWeek
        '
        Me.colKostenExclusiefMidWeek.FieldName = "KostenExclusiefMidWeek"
        Me.colKostenExclusiefMidWeek.MinWidth = 13
        Me.colKostenExclusiefMidWeek.Name = "colKostenExclusiefMidWeek"
        Me.colKostenExclusiefMidWeek.OptionsColumn.ReadOnly = True
        Me.colKostenExclusiefMidWeek.Width = 50
        '
        'colKostenExclusiefWeek
        '
        Me.colKostenExclusiefWeek.FieldName = "KostenExclusiefWeek"
        Me.colKostenExclusiefWeek.MinWidth = 13
        Me.colKostenExclusiefWeek.Name = "colKostenExclusiefWeek"
        Me.colKostenExclusiefWeek.OptionsColumn.ReadOnly = True
        Me.colKostenExclusiefWeek.Width = 50
        '
        'colKostenExclusiefWeekend
        '
        Me.colKostenExclusiefWeekend.FieldName = "KostenExclusiefWeekend"
        Me.colKostenExclusiefWeekend.MinWidth = 13
        Me.colKostenExclusiefWeekend.Name = "colKostenExclusiefWeekend"
        Me.colKostenExclusiefWeekend.OptionsColumn.ReadOnly = True
        Me.colKostenExclusiefWeekend.Width = 50
        '
        'colKostenExclusiefLangerDanWeek
        '
        Me.colKostenExclusiefLangerDanWeek.FieldName = "KostenExclusiefLangerDanWeek"
        Me.colKostenExclusiefLangerDanWeek.MinWidth = 13
        Me.colKostenExclusiefLangerDanWeek.Name = "colKostenExclusiefLangerDanWeek"
        Me.colKostenExclusiefLangerDanWeek.OptionsColumn.ReadOnly = True
        Me.colKostenExclusiefLangerDanWeek.Width = 50
        '
        'colKostenExclusiefOverig
        '
        Me.colKostenExclusiefOverig.FieldName = "KostenExclusiefOverig"
        Me.colKostenExclusiefOverig.MinWidth = 13
        Me.colKostenExclusiefOverig.Name = "colKostenExclusiefOverig"
        Me.colKostenExclusiefOverig.OptionsColumn.ReadOnly = True
        Me.colKostenExclusiefOverig.Width = 50
        '
        'colOpenstaand
        '
        Me.colOpenstaand.FieldName = "Openstaand"
        Me.colOpenstaand.MinWidth = 13
        Me.colOpenstaand.Name = "colOpenstaand"
        Me.colOpenstaand.OptionsColumn.ReadOnly = True
        Me.colOpenstaand.Width = 50
        '
        'colBeschrijving
        '
        Me.colBeschrijving.FieldName = "Beschrijving"
        Me.colBeschrijving.MinWidth = 13
        Me.colBeschrijving.Name = "colBeschrijving"
        Me.colBeschrijving.OptionsColumn.ReadOnly = True
        Me.colBeschrijving.Width = 50
        '
        'colAccommodatieCodes
        '
        Me.colAccommodatieCodes.FieldName = "AccommodatieCodes"
        Me.colAccommodatieCodes.MinWidth = 13
        Me.colAccommodatieCodes.Name = "colAccommodatieCodes"
        Me.colAccommodatieCodes.OptionsColumn.ReadOnly = True
        Me.colAccommodatieCodes.Width = 50
        '
        'colAccommodaties
        '
        Me.colAccommodaties.FieldName = "Accommodaties"
        Me.colAccommodaties.MinWidth = 13
        Me.colAccommodaties.Name = "colAccommodaties"
        Me.colAccommodaties.OptionsColumn.ReadOnly = True
        Me.colAccommodaties.Width = 50
        '
        'colAccommodatie
        '
        Me.colAccommodatie.FieldName = "Accommodatie"
        Me.colAccommodatie.MinWidth = 13
        Me.colAccommodatie.Name = "colAccommodatie"
        Me.colAccommodatie.OptionsColumn.ReadOnly = True
        Me.colAccommodatie.Width = 50
        '
        'colBronAccommodatieID
        '
        Me.colBronAccommodatieID.FieldName = "BronAccommodatieID"
        Me.colBronAccommodatieID.MinWidth = 13
        Me.colBronAccommodatieID.Name = "colBronAccommodatieID"
        Me.colBronAccommodatieID.Width = 50
        '
        'colBronReserveringID
        '
        Me.colBronReserveringID.FieldName = "BronReserveringID"
        Me.colBronReserveringID.MinWidth = 13
        Me.colBronReserveringID.Name = "colBronReserveringID"
        Me.colBronReserveringID.Width = 50
        '
        'colTotaalInclusiefBtw
        '
        Me.colTotaalInclusiefBtw.DisplayFormat.FormatString = "c"
        Me.colTotaalInclusiefBtw.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colTotaalInclusiefBtw.FieldName = "TotaalInclusiefBtw"
        Me.colTotaalInclusiefBtw.MinWidth = 13
        Me.colTotaalInclusiefBtw.Name = "colTotaalInclusiefBtw"
        Me.colTotaalInclusiefBtw.Visible = True
        Me.colTotaalInclusiefBtw.VisibleIndex = 3
        Me.colTotaalInclusiefBtw.Width = 89
        '
        'colBetaald
        '
        Me.colBetaald.FieldName = "Betaald"
        Me.colBetaald.MinWidth = 13
        Me.colBetaald.Name = "colBetaald"
        Me.colBetaald.Width = 50
        '
        'colHuurInclusief
        '
        Me.colHuurInclusief.FieldName = "HuurInclusief"
        Me.colHuurInclusief.MinWidth = 13
        Me.colHuurInclusief.Name = "colHuurInclusief"
        Me.colHuurInclusief.Width = 50
        '
        'colHuurExclusief
        '
        Me.colHuurExclusief.FieldName = "HuurExclusief"
        Me.colHuurExclusief.MinWidth = 13
        Me.colHuurExclusief.Name = "colHuurExclusief"
        Me.colHuurExclusief.Width = 50
        '
        'colKostenInclusief
        '
        Me.colKostenInclusief.FieldName = "KostenInclusief"
        Me.colKostenInclusief.MinWidth = 13
        Me.colKostenInclusief.Name = "colKostenInclusief"
        Me.colKostenInclusief.Width = 50
        '
        'colKostenExclusief
        '
        Me.colKostenExclusief.FieldName = "KostenExclusief"
        Me.colKostenExclusief.MinWidth = 13
        Me.colKostenExclusief.Name = "colKostenExclusief"
        Me.colKostenExclusief.Width = 50
        '
        'colIngechecked
        '
        Me.colIngechecked.FieldName = "Ingechecked"
        Me.colIngechecked.MinWidth = 13
        Me.colIngechecked.Name = "colIngechecked"
        Me.colIngechecked.Width = 50
        '
        'colGevondenVia
        '
        Me.colGevondenVia.FieldName = "GevondenVia"
        Me.colGevondenVia.MinWidth = 13
        Me.colGevondenVia.Name = "colGevondenVia"
        Me.colGevondenVia.Width = 50
        '
        'colProvisieBedrag
        '
        Me.colProvisieBedrag.FieldName = "ProvisieBedrag"
        Me.colProvisieBedrag.MinWidth = 13
        Me.colProvisieBedrag.Name = "colProvisieBedrag"
        Me.colProvisieBedrag.Width = 50
        '
        'colDatumTijdLaatstGewijzigd
        '
        Me.colDatumTijdLaatstGewijzigd.FieldName = "DatumTijdLaatstGewijzigd"
        Me.colDatumTijdLaatstGewijzigd.MinWidth = 13
        Me.colDatumTijdLaatstGewijzigd.Name = "colDatumTijdLaatstGewijzigd"
        Me.colDatumTijdLaatstGewijzigd.Width = 50
        '
        'colID
        '
        Me.colID.FieldName = "ID"
        Me.colID.MinWidth = 13
        Me.colID.Name = "colID"
        Me.colID.Width = 50
        '
        'colReserveringnummer
        '
        Me.colReserveringnummer.FieldName = "Reserveringnummer"
        Me.colReserveringnummer.MinWidth = 13
        Me.colReserveringnummer.Name = "colReserveringnummer"
        Me.colReserveringnummer.Visible = True
        Me.colReserveringnummer.VisibleIndex = 0
        Me.colReserveringnummer.Width = 97
        '
        'colKlantID
        '
        Me.colKlantID.FieldName = "KlantID"
        Me.colKlantID.MinWidth = 13
        Me.colKlantID.Name = "colKlantID"
        Me.colKlantID.Width = 50
        '
        'colContactpersoon
        '
        Me.colContactpersoon.FieldName = "Contactpersoon"
        Me.colContactpersoon.MinWidth = 13
        Me.colContactpersoon.Name = "colContactpersoon"
        Me.colContactpersoon.Width = 50
        '
        'colAdres
        '
        Me.colAdres.FieldName = "Adres"
        Me.colAdres.MinWidth = 13
        Me.colAdres.Name = "colAdres"
        Me.colAdres.Width = 50
        '
        'colPostcode
        '
        Me.colPostcode.FieldName = "Postcode"
        Me.colPostcode.MinWidth = 13
        Me.colPostcode.Name = "colPostcode"
        Me.colPostcode.Width = 50
        '
        'colPlaats
        '
        Me.colPlaats.FieldName = "Plaats"
        Me.colPlaats.MinWidth = 13
        Me.colPlaats.Name = "colPlaats"
        Me.colPlaats.Width = 50
        '
        'colLand
        '
        Me.colLand.FieldName = "Land"
        Me.colLand.MinWidth = 13
        Me.colLand.Name = "colLand"
        Me.colLand.Width = 50
        '
        'colTaal
        '
        Me.colTaal.FieldName = "Taal"
        Me.colTaal.MinWidth = 13
        Me.colTaal.Name = "colTaal"
        Me.colTaal.Width = 50
        '
        'colTelefoonThuis
        '
        Me.colTelefoonThuis.FieldName = "TelefoonThuis"
        Me.colTelefoonThuis.MinWidth = 13
        Me.colTelefoonThuis.Name = "colTelefoonThuis"
        Me.colTelefoonThuis.Width = 50
        '
        'colEmail
        '
        Me.colEmail.FieldName = "Email"
        Me.colEmail.MinWidth = 13
        Me.colEmail.Name = "colEmail"
        Me.colEmail.Width = 50
        '
        'colKlantType
        '
        Me.colKlantType.FieldName = "KlantType"
        Me.colKlantType.MinWidth = 13
        Me.colKlantType.Name = "colKlantType"
        Me.colKlantType.Width = 50
        '
        'colAantalPersonen
        '
        Me.colAantalPersonen.FieldName = "AantalPersonen"
        Me.colAantalPersonen.MinWidth = 13
        Me.colAantalPersonen.Name = "colAantalPersonen"
        Me.colAantalPersonen.Width = 50
        '
        'colDatum
        '
        Me.colDatum.FieldName = "Datum"
        Me.colDatum.MinWidth = 13
        Me.colDatum.Name = "colDatum"
        Me.colDatum.Width = 50
        '
        'colFactuurDatum
        '
        Me.colFactuurDatum.FieldName = "FactuurDatum"
        Me.colFactuurDatum.MinWidth = 13
        Me.colFactuurDatum.Name = "colFactuurDatum"
        Me.colFactuurDatum.Width = 50
        '
        'colBevestigingDatum
        '
        Me.colBevestigingDatum.FieldName = "BevestigingDatum"
        Me.colBevestigingDatum.MinWidth = 13
        Me.colBevestigingDatum.Name = "colBevestigingDatum"
        Me.colBevestigingDatum.Width = 50
        '
        'colAnnuleringDatum
        '
        Me.colAnnuleringDatum.FieldName = "AnnuleringDatum"
        Me.colAnnuleringDatum.MinWidth = 13
        Me.colAnnuleringDatum.Name = "colAnnuleringDatum"
        Me.colAnnuleringDatum.Width = 50
        '
        'colVervalDatum
        '
        Me.colVervalDatum.FieldName = "VervalDatum"
        Me.colVervalDatum.MinWidth = 13
        Me.colVervalDatum.Name = "colVervalDatum"
        Me.colVervalDatum.Width = 50
        '
        'colVlag
        '
        Me.colVlag.FieldName = "Vlag"
        Me.colVlag.MinWidth = 13
        Me.colVlag.Name = "colVlag"
        Me.colVlag.Width = 50
        '
        'colFactuurnummer
        '
        Me.colFactuurnummer.FieldName = "Factuurnummer"
        Me.colFactuurnummer.MinWidth = 13
        Me.colFactuurnummer.Name = "colFactuurnummer"
        Me.colFactuurnummer.Width = 50
        '
        'colVolwassen
        '
        Me.colVolwassen.FieldName = "Volwassen"
        Me.colVolwassen.MinWidth = 13
        Me.colVolwassen.Name = "colVolwassen"
        Me.colVolwassen.Width = 50
        '
        'colVrijveld1
        '
        Me.colVrijveld1.FieldName = "Vrijveld1"
        Me.colVrijveld1.MinWidth = 13
        Me.colVrijveld1.Name = "colVrijveld1"
        Me.colVrijveld1.Width = 50
        '
        'colVrijveld2
        '
        Me.colVrijveld2.FieldName = "Vrijveld2"
        Me.colVrijveld2.MinWidth = 13
        Me.colVrijveld2.Name = "colVrijveld2"
        Me.colVrijveld2.Width = 50
        '
        'colVrijveld3
        '
        Me.colVrijveld3.FieldName = "Vrijveld3"
        Me.colVrijveld3.MinWidth = 13
        Me.colVrijveld3.Name = "colVrijveld3"
        Me.colVrijveld3.Width = 50
        '
        'colVrijveld4
        '
        Me.colVrijveld4.FieldName = "Vrijveld4"
        Me.colVrijveld4.MinWidth = 13
        Me.colVrijveld4.Name = "colVrijveld4"
        Me.colVrijveld4.Width = 50
        '
        'colVrijveld5
        '
        Me.colVrijveld5.FieldName = "Vrijveld5"
        Me.colVrijveld5.MinWidth = 13
        Me.colVrijveld5.Name = "colVrijveld5"
        Me.colVrijveld5.Width = 50
        '
        'colBron
        '
        Me.colBron.FieldName = "Bron"
        Me.colBron.MinWidth = 13
        Me.colBron.Name = "colBron"
        Me.colBron.Width = 50
        '
        'colExternReserveringnummer
        '
        Me.colExternReserveringnummer.FieldName = "ExternReserveringnummer"
        Me.colExternReserveringnummer.MinWidth = 13
        Me.colExternReserveringnummer.Name = "colExternReserveringnummer"
        Me.colExternReserveringnummer.Width = 50
        '
        'colMailen
        '
        Me.colMailen.FieldName = "Mailen"
        Me.colMailen.MinWidth = 13
        Me.colMailen.Name = "colMailen"
        Me.colMailen.Width = 50
        '
        'colBaby
        '
        Me.colBaby.FieldName = "Baby"
        Me.colBaby.MinWidth = 13
        Me.colBaby.Name = "colBaby"
        Me.colBaby.Width = 50
        '
        'colKleur
        '
        Me.colKleur.FieldName = "Kleur"
        Me.colKleur.MinWidth = 13
        Me.colKleur.Name = "colKleur"
        Me.colKleur.Width = 50
        '
        'colGroep
        '
        Me.colGroep.FieldName = "Groep"
        Me.colGroep.MinWidth = 13
        Me.colGroep.Name = "colGroep"
        Me.colGroep.Width = 50
        '
        'colVakantie
        '
        Me.colVakantie.FieldName = "Vakantie"
        Me.colVakantie.MinWidth = 13
        Me.colVakantie.Name = "colVakantie"
        Me.colVakantie.Width = 50
        '
        'colTouroperator
        '
        Me.colTouroperator.FieldName = "Touroperator"
        Me.colTouroperator.MinWidth = 13
        Me.colTouroperator.Name = "colTouroperator"
        Me.colTouroperator.Width = 50
        '
        'colTouroperatorID
        '
        Me.colTouroperatorID.FieldName = "TouroperatorID"
        Me.colTouroperatorID.MinWidth = 13
        Me.colTouroperatorID.Name = "colTouroperatorID"
        Me.colTouroperatorID.Width = 50
        '
        'colTouroperatorProvisieBedrag
        '
        Me.colTouroperatorProvisieBedrag.FieldName = "TouroperatorProvisieBedrag"
        Me.colTouroperatorProvisieBedrag.MinWidth = 13
        Me.colTouroperatorProvisieBedrag.Name = "colTouroperatorProvisieBedrag"
        Me.colTouroperatorProvisieBedrag.Width = 50
        '
        'colTouroperatorProvisiePercentage
        '
        Me.colTouroperatorProvisiePercentage.FieldName = "TouroperatorProvisiePercentage"
        Me.colTouroperatorProvisiePercentage.MinWidth = 13
        Me.colTouroperatorProvisiePercentage.Name = "colTouroperatorProvisiePercentage"
        Me.colTouroperatorProvisiePercentage.Width = 50
        '
        'colStatusText
        '
        Me.colStatusText.FieldName = "StatusText"
        Me.colStatusText.MinWidth = 13
        Me.colStatusText.Name = "colStatusText"
        Me.colStatusText.OptionsColumn.ReadOnly = True
        Me.colStatusText.Width = 50
        '
        'colStatus
        '
        Me.colStatus.FieldName = "Status"
        Me.colStatus.MinWidth = 13
        Me.colStatus.Name = "colStatus"
        Me.colStatus.Width = 50
        '
        'colKind
        '
        Me.colKind.FieldName = "Kind"
        Me.colKind.MinWidth = 13
        Me.colKind.Name = "colKind"
        Me.colKind.Width = 50
        '
        'colMemo
        '
        Me.colMemo.FieldName = "Memo"
        Me.colMemo.MinWidth = 13
        Me.colMemo.Name = "colMemo"
        Me.colMemo.Width = 50
        '
        'colEigenKemerk
        '
        Me.colEigenKemerk.FieldName = "EigenKemerk"
        Me.colEigenKemerk.MinWidth = 13
        Me.colEigenKemerk.Name = "colEigenKemerk"
        Me.colEigenKemerk.Width = 50
        '
        'colAankomstdatum
        '
        Me.colAankomstdatum.FieldName = "Aankomstdatum"
        Me.colAankomstdatum.MinWidth = 13
        Me.colAankomstdatum.Name = "colAankomstdatum"
        Me.colAankomstdatum.Visible = True
        Me.colAankomstdatum.VisibleIndex = 2
        Me.colAankomstdatum.Width = 99
        '
        'colVertrekdatum
        '
        Me.colVertrekdatum.FieldName = "Vertrekdatum"
        Me.colVertrekdatum.MinWidth = 13
        Me.colVertrekdatum.Name = "colVertrekdatum"
        Me.colVertrekdatum.Visible = True
        Me.colVertrekdatum.VisibleIndex = 1
        Me.colVertrekdatum.Width = 95
        '
        'colAantalNachten
        '
        Me.colAantalNachten.FieldName = "AantalNachten"
        Me.colAantalNachten.MinWidth = 13
        Me.colAantalNachten.Name = "colAantalNachten"
        Me.colAantalNachten.OptionsColumn.ReadOnly = True
        Me.colAantalNachten.Width = 50
        '
        'colIsLangerDanWeek
        '
        Me.colIsLangerDanWeek.FieldName = "IsLangerDanWeek"
        Me.colIsLangerDanWeek.MinWidth = 13
        Me.colIsLangerDanWeek.Name = "colIsLangerDanWeek"
        Me.colIsLangerDanWeek.OptionsColumn.ReadOnly = True
        Me.colIsLangerDanWeek.Width = 50
        '
        'colIsWeek
        '
        Me.colIsWeek.FieldName = "IsWeek"
        Me.colIsWeek.MinWidth = 13
        Me.colIsWeek.Name = "colIsWeek"
        Me.colIsWeek.OptionsColumn.ReadOnly = True
        Me.colIsWeek.Width = 50
        '
        'colIsWeekend
        '
        Me.colIsWeekend.FieldName = "IsWeekend"
        Me.colIsWeekend.MinWidth = 13
        Me.colIsWeekend.Name = "colIsWeekend"
        Me.colIsWeekend.OptionsColumn.ReadOnly = True
        Me.colIsWeekend.Width = 50
        '
        'colIsMidWeek
        '
        Me.colIsMidWeek.FieldName = "IsMidWeek"
        Me.colIsMidWeek.MinWidth = 13
        Me.colIsMidWeek.Name = "colIsMidWeek"
        Me.colIsMidWeek.OptionsColumn.ReadOnly = True
        Me.colIsMidWeek.Width = 50
        '
        'colIsOverig
        '
        Me.colIsOverig.FieldName = "IsOverig"
        Me.colIsOverig.MinWidth = 13
        Me.colIsOverig.Name = "colIsOverig"
        Me.colIsOverig.OptionsColumn.ReadOnly = True
        Me.colIsOverig.Width = 50
        '
        'gpTotalen
        '
        Me.gpTotalen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpTotalen.Controls.Add(Me.edtBtwOverig)
        Me.gpTotalen.Controls.Add(Me.lblBtwOverig)
        Me.gpTotalen.Controls.Add(Me.edtBtwHoog)
        Me.gpTotalen.Controls.Add(Me.lblBtwHoog)
        Me.gpTotalen.Controls.Add(Me.edtBtwLaag)
        Me.gpTotalen.Controls.Add(Me.lblBtwLaag)
        Me.gpTotalen.Controls.Add(Me.lblTouroperatorProvisieBedrag)
        Me.gpTotalen.Controls.Add(Me.txtTouroperatorProvisieBedrag)
        Me.gpTotalen.Controls.Add(Me.lblProvisie)
        Me.gpTotalen.Controls.Add(Me.txtProvisieBedr)
        Me.gpTotalen.Controls.Add(Me.txtTotaalInclBtw)
        Me.gpTotalen.Controls.Add(Me.lblTotaal)
        Me.gpTotalen.Location = New System.Drawing.Point(799, 5)
        Me.gpTotalen.Name = "gpTotalen"
        Me.gpTotalen.Size = New System.Drawing.Size(367, 119)
        Me.gpTotalen.TabIndex = 17
        Me.gpTotalen.Text = "Totalen"
        '
        'edtBtwOverig
        '
        Me.edtBtwOverig.Location = New System.Drawing.Point(266, 81)
        Me.edtBtwOverig.Name = "edtBtwOverig"
        Me.edtBtwOverig.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtBtwOverig.Properties.Mask.EditMask = "c2"
        Me.edtBtwOverig.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.edtBtwOverig.Properties.ReadOnly = True
        Me.edtBtwOverig.Size = New System.Drawing.Size(83, 20)
        Me.edtBtwOverig.TabIndex = 35
        '
        'lblBtwOverig
        '
        Me.lblBtwOverig.Location = New System.Drawing.Point(206, 84)
        Me.lblBtwOverig.Name = "lblBtwOverig"
        Me.lblBtwOverig.Size = New System.Drawing.Size(51, 13)
        Me.lblBtwOverig.TabIndex = 36
        Me.lblBtwOverig.Text = "Btw overig"
        '
        'edtBtwHoog
        '
        Me.edtBtwHoog.Location = New System.Drawing.Point(266, 55)
        Me.edtBtwHoog.Name = "edtBtwHoog"
        Me.edtBtwHoog.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtBtwHoog.Properties.Mask.EditMask = "c2"
        Me.edtBtwHoog.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.edtBtwHoog.Properties.ReadOnly = True
        Me.edtBtwHoog.Size = New System.Drawing.Size(83, 20)
        Me.edtBtwHoog.TabIndex = 33
        '
        'lblBtwHoog
        '
        Me.lblBtwHoog.Location = New System.Drawing.Point(206, 58)
        Me.lblBtwHoog.Name = "lblBtwHoog"
        Me.lblBtwHoog.Size = New System.Drawing.Size(45, 13)
        Me.lblBtwHoog.TabIndex = 34
        Me.lblBtwHoog.Text = "Btw hoog"
        '
        'edtBtwLaag
        '
        Me.edtBtwLaag.Location = New System.Drawing.Point(266, 29)
        Me.edtBtwLaag.Name = "edtBtwLaag"
        Me.edtBtwLaag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.edtBtwLaag.Properties.Mask.EditMask = "c2"
        Me.edtBtwLaag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.edtBtwLaag.Properties.ReadOnly = True
        Me.edtBtwLaag.Size = New System.Drawing.Size(83, 20)
        Me.edtBtwLaag.TabIndex = 31
        '
        'lblBtwLaag
        '
        Me.lblBtwLaag.Location = New System.Drawing.Point(206, 32)
        Me.lblBtwLaag.Name = "lblBtwLaag"
        Me.lblBtwLaag.Size = New System.Drawing.Size(41, 13)
        Me.lblBtwLaag.TabIndex = 32
        Me.lblBtwLaag.Text = "Btw laag"
        '
        'lblTouroperatorProvisieBedrag
        '
        Me.lblTouroperatorProvisieBedrag.Location = New System.Drawing.Point(11, 84)
        Me.lblTouroperatorProvisieBedrag.Name = "lblTouroperatorProvisieBedrag"
        Me.lblTouroperatorProvisieBedrag.Size = New System.Drawing.Size(67, 13)
        Me.lblTouroperatorProvisieBedrag.TabIndex = 30
        Me.lblTouroperatorProvisieBedrag.Text = "Tourop. prov."
        '
        'txtTouroperatorProvisieBedrag
        '
        Me.txtTouroperatorProvisieBedrag.Location = New System.Drawing.Point(102, 81)
        Me.txtTouroperatorProvisieBedrag.Name = "txtTouroperatorProvisieBedrag"
        Me.txtTouroperatorProvisieBedrag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTouroperatorProvisieBedrag.Properties.Mask.EditMask = "c2"
        Me.txtTouroperatorProvisieBedrag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTouroperatorProvisieBedrag.Properties.ReadOnly = True
        Me.txtTouroperatorProvisieBedrag.Size = New System.Drawing.Size(83, 20)
        Me.txtTouroperatorProvisieBedrag.TabIndex = 29
        '
        'lblProvisie
        '
        Me.lblProvisie.Location = New System.Drawing.Point(11, 58)
        Me.lblProvisie.Name = "lblProvisie"
        Me.lblProvisie.Size = New System.Drawing.Size(37, 13)
        Me.lblProvisie.TabIndex = 26
        Me.lblProvisie.Text = "Provisie"
        '
        'txtProvisieBedr
        '
        Me.txtProvisieBedr.Location = New System.Drawing.Point(102, 55)
        Me.txtProvisieBedr.Name = "txtProvisieBedr"
        Me.txtProvisieBedr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtProvisieBedr.Properties.Mask.EditMask = "c2"
        Me.txtProvisieBedr.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtProvisieBedr.Properties.ReadOnly = True
        Me.txtProvisieBedr.Size = New System.Drawing.Size(83, 20)
        Me.txtProvisieBedr.TabIndex = 25
        '
        'txtTotaalInclBtw
        '
        Me.txtTotaalInclBtw.Location = New System.Drawing.Point(102, 29)
        Me.txtTotaalInclBtw.Name = "txtTotaalInclBtw"
        Me.txtTotaalInclBtw.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTotaalInclBtw.Properties.Mask.EditMask = "c2"
        Me.txtTotaalInclBtw.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTotaalInclBtw.Properties.ReadOnly = True
        Me.txtTotaalInclBtw.Size = New System.Drawing.Size(83, 20)
        Me.txtTotaalInclBtw.TabIndex = 13
        '
        'lblTotaal
        '
        Me.lblTotaal.Location = New System.Drawing.Point(11, 32)
        Me.lblTotaal.Name = "lblTotaal"
        Me.lblTotaal.Size = New System.Drawing.Size(30, 13)
        Me.lblTotaal.TabIndex = 14
        Me.lblTotaal.Text = "Totaal"
        '
        'btnReserveringenToevoegen
        '
        Me.btnReserveringenToevoegen.Caption = "Reserveringen toevoegen"
        Me.btnReserveringenToevoegen.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnReserveringenToevoegen.Id = 12
        Me.btnReserveringenToevoegen.ImageOptions.Image = My.Resources.Resources.documents
        Me.btnReserveringenToevoegen.ImageOptions.LargeImage = My.Resources.Resources.documents1
        Me.btnReserveringenToevoegen.ImageOptions.SvgImage = My.Resources.svgImages.documents_empty
        Me.btnReserveringenToevoegen.Name = "btnReserveringenToevoegen"
        '
        'btnEmailen
        '
        Me.btnEmailen.ActAsDropDown = True
        Me.btnEmailen.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.btnEmailen.Caption = "E-Mailen && Opslaan"
        Me.btnEmailen.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnEmailen.DropDownControl = Me.PopupMenuEmailen
        Me.btnEmailen.Id = 13
        Me.btnEmailen.ImageOptions.Image = My.Resources.Resources.mail1
        Me.btnEmailen.ImageOptions.LargeImage = My.Resources.Resources.mail2
        Me.btnEmailen.ImageOptions.SvgImage = My.Resources.svgImages.mail
        Me.btnEmailen.Name = "btnEmailen"
        '
        'PopupMenuEmailen
        '
        Me.PopupMenuEmailen.Name = "PopupMenuEmailen"
        Me.PopupMenuEmailen.Ribbon = Me.RibbonControl1
        '
        'btnAfdrukken
        '
        Me.btnAfdrukken.ActAsDropDown = True
        Me.btnAfdrukken.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.btnAfdrukken.Caption = "Afdrukken && Opslaan"
        Me.btnAfdrukken.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnAfdrukken.DropDownControl = Me.PopupMenuAfdrukken
        Me.btnAfdrukken.Id = 14
        Me.btnAfdrukken.ImageOptions.Image = My.Resources.Resources.printer
        Me.btnAfdrukken.ImageOptions.LargeImage = My.Resources.Resources.printer1
        Me.btnAfdrukken.ImageOptions.SvgImage = My.Resources.svgImages.printer
        Me.btnAfdrukken.Name = "btnAfdrukken"
        '
        'PopupMenuAfdrukken
        '
        Me.PopupMenuAfdrukken.Name = "PopupMenuAfdrukken"
        Me.PopupMenuAfdrukken.Ribbon = Me.RibbonControl1
        '
        'btnAfdrukvoorbeeld
        '
        Me.btnAfdrukvoorbeeld.ActAsDropDown = True
        Me.btnAfdrukvoorbeeld.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.btnAfdrukvoorbeeld.Caption = "Afdrukvoorbeeld"
        Me.btnAfdrukvoorbeeld.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnAfdrukvoorbeeld.DropDownControl = Me.PopupMenuAfdrukvoorbeeld
        Me.btnAfdrukvoorbeeld.Id = 15
        Me.btnAfdrukvoorbeeld.ImageOptions.Image = My.Resources.Resources.document_view
        Me.btnAfdrukvoorbeeld.ImageOptions.LargeImage = My.Resources.Resources.document_view1
        Me.btnAfdrukvoorbeeld.ImageOptions.SvgImage = My.Resources.svgImages.document_zoom_in
        Me.btnAfdrukvoorbeeld.Name = "btnAfdrukvoorbeeld"
        '
        'PopupMenuAfdrukvoorbeeld
        '
        Me.PopupMenuAfdrukvoorbeeld.Name = "PopupMenuAfdrukvoorbeeld"
        Me.PopupMenuAfdrukvoorbeeld.Ribbon = Me.RibbonControl1
        '
        'GridControlBetalingen
        '
        Me.GridControlBetalingen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlBetalingen.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.GridControlBetalingen.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControlBetalingen.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControlBetalingen.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControlBetalingen.Location = New System.Drawing.Point(10, 434)
        Me.GridControlBetalingen.MainView = Me.GridViewBetalingen
        Me.GridControlBetalingen.Name = "GridControlBetalingen"
        Me.GridControlBetalingen.Size = New System.Drawing.Size(1156, 117)
        Me.GridControlBetalingen.TabIndex = 20
        Me.GridControlBetalingen.UseEmbeddedNavigator = True
        Me.GridControlBetalingen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewBetalingen})
        '
        'GridViewBetalingen
        '
        Me.GridViewBetalingen.DetailHeight = 239
        Me.GridViewBetalingen.FixedLineWidth = 1
        Me.GridViewBetalingen.GridControl = Me.GridControlBetalingen
        Me.GridViewBetalingen.Name = "GridViewBetalingen"
        Me.GridViewBetalingen.OptionsBehavior.ReadOnly = True
        Me.GridViewBetalingen.OptionsView.ShowGroupPanel = False
        Me.GridViewBetalingen.OptionsView.ShowViewCaption = True
        Me.GridViewBetalingen.ViewCaption = "Betalingen"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnBetalingToevoegen)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.ShowCaptionButton = False
        Me.RibbonPageGroup1.Text = "Acties"
        '
        'btnBetalingToevoegen
        '
        Me.btnBetalingToevoegen.Caption = "Betaling toevoegen"
        Me.btnBetalingToevoegen.Id = 16
        Me.btnBetalingToevoegen.ImageOptions.Image = My.Resources.Resources.creditcards1
        Me.btnBetalingToevoegen.Name = "btnBetalingToevoegen"
        Me.btnBetalingToevoegen.RibbonStyle = CType(((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large) _
                    Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.GridControlBetalingen)
        Me.PanelControl1.Controls.Add(Me.gpTotalen)
        Me.PanelControl1.Controls.Add(Me.GridControl1)
        Me.PanelControl1.Controls.Add(Me.grmHoofd)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(0, 143)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1180, 556)
        Me.PanelControl1.TabIndex = 21
        '
        'frmVerzamelfactuur
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1180, 730)
        Me.Controls.Add(Me.PanelControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmVerzamelfactuur"
        Me.Text = "Verzamelfactuur"
        Me.Controls.SetChildIndex(Me.RibbonControl1, 0)
        Me.Controls.SetChildIndex(Me.PanelControl1, 0)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grmHoofd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grmHoofd.ResumeLayout(False)
        Me.grmHoofd.PerformLayout()
        CType(Me.txtFactuurnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFactuurDatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFactuurDatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKlant.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReserveringLijstItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gpTotalen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpTotalen.ResumeLayout(False)
        Me.gpTotalen.PerformLayout()
        CType(Me.edtBtwOverig.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtBtwHoog.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtBtwLaag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTouroperatorProvisieBedrag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvisieBedr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotaalInclBtw.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuEmailen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuAfdrukken, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuAfdrukvoorbeeld, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlBetalingen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewBetalingen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
