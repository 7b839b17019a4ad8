Partial Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrReserveringEditor))
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions6 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject21 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject22 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject23 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject24 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.GridViewSubregels = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridControlReserveringRegels = New DevExpress.XtraGrid.GridControl()
        Me.GridViewReserveringRegels = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ImageCollection1 = New DevExpress.Utils.DPIAwareImageCollection(Me.components)
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.UltraPanel1 = New DevExpress.XtraEditors.PanelControl()
        Me.GridControlInformational = New DevExpress.XtraGrid.GridControl()
        Me.GridViewInformational = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.pnlPersons = New DevExpress.XtraEditors.PanelControl()
        Me.lblJong = New DevExpress.XtraEditors.LabelControl()
        Me.txtAantalpersonen = New DevExpress.XtraEditors.TextEdit()
        Me.txtJongeren = New DevExpress.XtraEditors.TextEdit()
        Me.lblVolw = New DevExpress.XtraEditors.LabelControl()
        Me.txtKindAantal = New DevExpress.XtraEditors.TextEdit()
        Me.lblKind = New DevExpress.XtraEditors.LabelControl()
        Me.txtBabyAantal = New DevExpress.XtraEditors.TextEdit()
        Me.lblBaby = New DevExpress.XtraEditors.LabelControl()
        Me.lblSr = New DevExpress.XtraEditors.LabelControl()
        Me.txtSeniorAantal = New DevExpress.XtraEditors.TextEdit()
        Me.grpBijNood = New DevExpress.XtraEditors.GroupControl()
        Me.txtNoodNummer = New DevExpress.XtraEditors.TextEdit()
        Me.txtNoodNaam = New DevExpress.XtraEditors.TextEdit()
        Me.DefaultToolTipController1 = New DevExpress.Utils.DefaultToolTipController(Me.components)
        Me.BijlagenControl1 = New Reserveringsprogramma.BijlagenControl()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabBetalingen = New DevExpress.XtraTab.XtraTabPage()
        Me.txtPayOnArrival = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.chkBetaaldatumsOpSlot = New DevExpress.XtraEditors.CheckEdit()
        Me.cmbRestbetalingBedrag = New DevExpress.XtraEditors.CalcEdit()
        Me.cmbAanbetalingBedrag = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.GridControlBetalingen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewBetalingen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cmbAanbetaling = New DevExpress.XtraEditors.DateEdit()
        Me.txtBetaald = New DevExpress.XtraEditors.CalcEdit()
        Me.cmbBetalenVoor = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTeBetalen = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.tabReizigers = New DevExpress.XtraTab.XtraTabPage()
        Me.gridReizigers = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabBijlagen = New DevExpress.XtraTab.XtraTabPage()
        Me.tabPageFacturen = New DevExpress.XtraTab.XtraTabPage()
        Me.gridHistorie = New DevExpress.XtraGrid.GridControl()
        Me.GridViewHistorie = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.toggleAudit = New DevExpress.XtraEditors.ToggleSwitch()
        Me.GridControlAudit = New DevExpress.XtraGrid.GridControl()
        Me.GarrofenAuditViewBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ItemsView1 = New DevExpress.XtraGrid.Views.Items.ItemsView()
        Me.colDatumtijdLaatstGewijzigd = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUserName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMessage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAuditID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIsAudit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCurrentIcon = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SvgImageCollection1 = New DevExpress.Utils.SvgImageCollection(Me.components)
        Me.tabPrijsBepaling = New DevExpress.XtraTab.XtraTabPage()
        Me.txtPrijs = New DevExpress.XtraEditors.HtmlContentControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.chkTaken = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlOnlinePayments = New DevExpress.XtraGrid.GridControl()
        Me.GridViewOnlinePayments = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabKeyplan = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlKeplanTaken = New DevExpress.XtraGrid.GridControl()
        Me.GridViewKeyplanTaken = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gpTotalen = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.lblTouroperatorProvisieBedrag = New DevExpress.XtraEditors.LabelControl()
        Me.txtTouroperatorProvisieBedrag = New DevExpress.XtraEditors.CalcEdit()
        Me.lblTouroperatorProvisiePercentage = New DevExpress.XtraEditors.LabelControl()
        Me.txtTouroperatorProvisiePercentage = New DevExpress.XtraEditors.CalcEdit()
        Me.lblProvisieBedrag = New DevExpress.XtraEditors.LabelControl()
        Me.txtProvisieBedr = New DevExpress.XtraEditors.CalcEdit()
        Me.lblProvisie = New DevExpress.XtraEditors.LabelControl()
        Me.txtProvisiePerc = New DevExpress.XtraEditors.CalcEdit()
        Me.lblBtwOverig = New DevExpress.XtraEditors.LabelControl()
        Me.txtTotaalBtwOverig = New DevExpress.XtraEditors.CalcEdit()
        Me.lblBtwLaag = New DevExpress.XtraEditors.LabelControl()
        Me.txtTotaalBtwLaag = New DevExpress.XtraEditors.CalcEdit()
        Me.lblTotaalEx = New DevExpress.XtraEditors.LabelControl()
        Me.txtTotaalInclBtw = New DevExpress.XtraEditors.CalcEdit()
        Me.txtTotaalExBtw = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.lblBtwHoog = New DevExpress.XtraEditors.LabelControl()
        Me.txtTotaalBtwHoog = New DevExpress.XtraEditors.CalcEdit()
        Me.DockPanel2_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabMemo = New DevExpress.XtraTab.XtraTabPage()
        Me.txtMemo = New DevExpress.XtraRichEdit.RichEditControl()
        Me.tabMemoIntern = New DevExpress.XtraTab.XtraTabPage()
        Me.txtMemoIntern = New DevExpress.XtraRichEdit.RichEditControl()
        Me.tabDetails = New DevExpress.XtraTab.XtraTabPage()
        Me.tabExtra = New DevExpress.XtraTab.XtraTabPage()
        Me.cmbAangebrachtDoor = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.txtHousekeeping5Text = New DevExpress.XtraEditors.TextEdit()
        Me.txtHousekeeping4Text = New DevExpress.XtraEditors.TextEdit()
        Me.txtHousekeeping3Text = New DevExpress.XtraEditors.TextEdit()
        Me.txtHousekeeping2Text = New DevExpress.XtraEditors.TextEdit()
        Me.lblHousekeeping5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHousekeeping5 = New DevExpress.XtraEditors.CalcEdit()
        Me.lblHousekeeping4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHousekeeping4 = New DevExpress.XtraEditors.CalcEdit()
        Me.lblHousekeeping3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHousekeeping3 = New DevExpress.XtraEditors.CalcEdit()
        Me.lblHousekeeping2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHousekeeping2 = New DevExpress.XtraEditors.CalcEdit()
        Me.lblHousekeeping1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHousekeeping1 = New DevExpress.XtraEditors.CalcEdit()
        Me.txtHousekeeping = New DevExpress.XtraEditors.TextEdit()
        Me.grpVrijeVelden = New DevExpress.XtraEditors.GroupControl()
        Me.txtVrijveld5 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtVrijveld4 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtVrijveld3 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtVrijveld2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtVrijveld1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.gpStatus = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVervalOptie = New DevExpress.XtraEditors.DateEdit()
        Me.CashRegisterTicketsToNewInvoiceCheckBox = New DevExpress.XtraEditors.CheckEdit()
        Me.CashRegisterSplitTicketsPerTravelerCheckBox = New DevExpress.XtraEditors.CheckEdit()
        Me.lblExternNr = New DevExpress.XtraEditors.LabelControl()
        Me.txtExtResNr = New DevExpress.XtraEditors.TextEdit()
        Me.cmbBron = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblBron = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.lblLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblAnnulering = New DevExpress.XtraEditors.LabelControl()
        Me.lblLabelTekst = New DevExpress.XtraEditors.LabelControl()
        Me.txtDatumAnnulering = New DevExpress.XtraEditors.DateEdit()
        Me.lblDatumBevestiging = New DevExpress.XtraEditors.LabelControl()
        Me.txtDatumBevesting = New DevExpress.XtraEditors.DateEdit()
        Me.lblReserveringdatum = New DevExpress.XtraEditors.LabelControl()
        Me.txtDatum = New DevExpress.XtraEditors.DateEdit()
        Me.lblVervaldatum = New DevExpress.XtraEditors.LabelControl()
        Me.lblFactuurDatum = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.lblFactuurnummer = New DevExpress.XtraEditors.LabelControl()
        Me.txtReserveringnummer = New DevExpress.XtraEditors.TextEdit()
        Me.txtFactuurnummer = New DevExpress.XtraEditors.TextEdit()
        Me.cmbFactuurDatum = New DevExpress.XtraEditors.DateEdit()
        Me.cmbVervaldatum = New DevExpress.XtraEditors.DateEdit()
        Me.txtKleur = New DevExpress.XtraEditors.ColorEdit()
        Me.txtVlag = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.txtGevondenVia = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtEigenKenmerk = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.gpReservering = New DevExpress.XtraEditors.GroupControl()
        Me.lblReisgezelschap = New DevExpress.XtraEditors.LabelControl()
        Me.lblPersonen = New DevExpress.XtraEditors.LabelControl()
        Me.lblHuisdieren = New DevExpress.XtraEditors.LabelControl()
        Me.lblArrangement = New DevExpress.XtraEditors.LabelControl()
        Me.cmbTouroperator = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.txtHuisdier = New DevExpress.XtraEditors.TextEdit()
        Me.lblTouroperator = New DevExpress.XtraEditors.LabelControl()
        Me.chkFactuurNaar = New DevExpress.XtraEditors.CheckEdit()
        Me.edtFactuurNaar = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cmbKlant = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbVertrekdatum = New DevExpress.XtraEditors.DateEdit()
        Me.cmbAankomstdatum = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.ArrangementenCombo = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.txtSamenstelling = New DevExpress.XtraEditors.PopupContainerEdit()
        Me.DockPanel2 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.AlertControl1 = New DevExpress.XtraBars.Alerter.AlertControl(Me.components)
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        CType(Me.GridViewSubregels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlReserveringRegels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewReserveringRegels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraPanel1.SuspendLayout()
        CType(Me.GridControlInformational, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewInformational, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlPersons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPersons.SuspendLayout()
        CType(Me.txtAantalpersonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJongeren.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKindAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBabyAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeniorAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpBijNood, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBijNood.SuspendLayout()
        CType(Me.txtNoodNummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoodNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1_Container.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabBetalingen.SuspendLayout()
        CType(Me.txtPayOnArrival.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBetaaldatumsOpSlot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbRestbetalingBedrag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAanbetalingBedrag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlBetalingen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewBetalingen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAanbetaling.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAanbetaling.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBetaald.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBetalenVoor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBetalenVoor.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeBetalen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReizigers.SuspendLayout()
        CType(Me.gridReizigers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBijlagen.SuspendLayout()
        Me.tabPageFacturen.SuspendLayout()
        CType(Me.gridHistorie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewHistorie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.toggleAudit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlAudit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GarrofenAuditViewBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemsView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SvgImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPrijsBepaling.SuspendLayout()
        CType(Me.txtPrijs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.chkTaken, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage4.SuspendLayout()
        CType(Me.GridControlOnlinePayments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewOnlinePayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabKeyplan.SuspendLayout()
        CType(Me.GridControlKeplanTaken, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewKeyplanTaken, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gpTotalen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpTotalen.SuspendLayout()
        CType(Me.txtTouroperatorProvisieBedrag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTouroperatorProvisiePercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvisieBedr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvisiePerc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotaalBtwOverig.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotaalBtwLaag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotaalInclBtw.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotaalExBtw.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotaalBtwHoog.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.tabMemo.SuspendLayout()
        Me.tabMemoIntern.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.tabExtra.SuspendLayout()
        CType(Me.cmbAangebrachtDoor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.txtHousekeeping5Text.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHousekeeping4Text.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHousekeeping3Text.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHousekeeping2Text.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHousekeeping5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHousekeeping4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHousekeeping3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHousekeeping2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHousekeeping1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHousekeeping.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpVrijeVelden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVrijeVelden.SuspendLayout()
        CType(Me.txtVrijveld5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gpStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpStatus.SuspendLayout()
        CType(Me.txtVervalOptie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVervalOptie.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CashRegisterTicketsToNewInvoiceCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CashRegisterSplitTicketsPerTravelerCheckBox.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExtResNr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBron.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDatumAnnulering.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDatumAnnulering.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDatumBevesting.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDatumBevesting.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReserveringnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFactuurnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFactuurDatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFactuurDatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVervaldatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVervaldatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKleur.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVlag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGevondenVia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEigenKenmerk.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gpReservering, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpReservering.SuspendLayout()
        CType(Me.cmbTouroperator.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHuisdier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFactuurNaar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edtFactuurNaar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbKlant.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVertrekdatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVertrekdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAankomstdatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAankomstdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArrangementenCombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSamenstelling.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel2.SuspendLayout()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridViewSubregels
        '
        Me.GridViewSubregels.ColumnPanelRowHeight = 0
        Me.GridViewSubregels.DetailHeight = 239
        Me.GridViewSubregels.FixedLineWidth = 1
        Me.GridViewSubregels.FooterPanelHeight = 0
        Me.GridViewSubregels.GridControl = Me.GridControlReserveringRegels
        Me.GridViewSubregels.GroupRowHeight = 0
        Me.GridViewSubregels.LevelIndent = 0
        Me.GridViewSubregels.Name = "GridViewSubregels"
        Me.GridViewSubregels.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewSubregels.OptionsCustomization.AllowFilter = False
        Me.GridViewSubregels.OptionsCustomization.AllowGroup = False
        Me.GridViewSubregels.OptionsDetail.AllowZoomDetail = False
        Me.GridViewSubregels.OptionsMenu.EnableColumnMenu = False
        Me.GridViewSubregels.OptionsView.ColumnAutoWidth = False
        Me.GridViewSubregels.OptionsView.ShowGroupPanel = False
        Me.GridViewSubregels.PreviewIndent = 0
        Me.GridViewSubregels.RowHeight = 0
        Me.GridViewSubregels.ViewCaption = "Specificatie"
        Me.GridViewSubregels.ViewCaptionHeight = 0
        '
        'GridControlReserveringRegels
        '
        Me.GridControlReserveringRegels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlReserveringRegels.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.GridControlReserveringRegels.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControlReserveringRegels.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControlReserveringRegels.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControlReserveringRegels.EmbeddedNavigator.Buttons.First.Visible = False
        Me.GridControlReserveringRegels.EmbeddedNavigator.Buttons.Last.Visible = False
        Me.GridControlReserveringRegels.EmbeddedNavigator.Buttons.NextPage.Visible = False
        Me.GridControlReserveringRegels.EmbeddedNavigator.Buttons.PrevPage.Visible = False
        Me.GridControlReserveringRegels.EmbeddedNavigator.CustomButtons.AddRange(New DevExpress.XtraEditors.NavigatorCustomButton() {New DevExpress.XtraEditors.NavigatorCustomButton(-1, 9, True, True, "Regel omhoog", "RegelOmhoog"), New DevExpress.XtraEditors.NavigatorCustomButton(-1, 10, True, True, "Regel omlaag", "RegelOmlaag"), New DevExpress.XtraEditors.NavigatorCustomButton(-1, 11, True, True, "Lock", "Lock"), New DevExpress.XtraEditors.NavigatorCustomButton(13, "Hide"), New DevExpress.XtraEditors.NavigatorCustomButton(15, "Samenvoegen")})
        GridLevelNode1.LevelTemplate = Me.GridViewSubregels
        GridLevelNode1.RelationName = "SubRegels"
        Me.GridControlReserveringRegels.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.GridControlReserveringRegels.Location = New System.Drawing.Point(3, 250)
        Me.GridControlReserveringRegels.MainView = Me.GridViewReserveringRegels
        Me.GridControlReserveringRegels.Name = "GridControlReserveringRegels"
        Me.GridControlReserveringRegels.ShowOnlyPredefinedDetails = True
        Me.GridControlReserveringRegels.Size = New System.Drawing.Size(1176, 223)
        Me.GridControlReserveringRegels.TabIndex = 8
        Me.GridControlReserveringRegels.ToolTipController = Me.ToolTipController1
        Me.GridControlReserveringRegels.UseEmbeddedNavigator = True
        Me.GridControlReserveringRegels.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewReserveringRegels, Me.GridViewSubregels})
        '
        'GridViewReserveringRegels
        '
        Me.GridViewReserveringRegels.ColumnPanelRowHeight = 0
        Me.GridViewReserveringRegels.DetailHeight = 239
        Me.GridViewReserveringRegels.FixedLineWidth = 1
        Me.GridViewReserveringRegels.FooterPanelHeight = 0
        Me.GridViewReserveringRegels.GridControl = Me.GridControlReserveringRegels
        Me.GridViewReserveringRegels.GroupRowHeight = 0
        Me.GridViewReserveringRegels.Images = Me.ImageCollection1
        Me.GridViewReserveringRegels.LevelIndent = 0
        Me.GridViewReserveringRegels.Name = "GridViewReserveringRegels"
        Me.GridViewReserveringRegels.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridViewReserveringRegels.OptionsCustomization.AllowColumnMoving = False
        Me.GridViewReserveringRegels.OptionsCustomization.AllowFilter = False
        Me.GridViewReserveringRegels.OptionsCustomization.AllowGroup = False
        Me.GridViewReserveringRegels.OptionsDetail.AllowZoomDetail = False
        Me.GridViewReserveringRegels.OptionsDetail.SmartDetailExpandButtonMode = DevExpress.XtraGrid.Views.Grid.DetailExpandButtonMode.CheckAllDetails
        Me.GridViewReserveringRegels.OptionsMenu.EnableColumnMenu = False
        Me.GridViewReserveringRegels.OptionsView.ColumnAutoWidth = False
        Me.GridViewReserveringRegels.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewReserveringRegels.OptionsView.ShowGroupPanel = False
        Me.GridViewReserveringRegels.PreviewIndent = 0
        Me.GridViewReserveringRegels.RowHeight = 0
        Me.GridViewReserveringRegels.ViewCaptionHeight = 0
        '
        'ImageCollection1
        '
        Me.ImageCollection1.Images.AddRange(New DevExpress.Utils.DefaultImage() {New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("flag_blue.png")), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("flag_green.png")), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("flag_yellow.png")), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("flag_red.png")), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("flag_checkered.png")), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("flag_orange.png")), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("flag_purple.png")), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("flag_pink.png")), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("flag_aqua.png")), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("arrow_up.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("arrow_up.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("arrow_up.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("arrow_down.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("arrow_down.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("arrow_down.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("lock.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("lock.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("lock.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("lock_open.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("lock_open.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("lock_open.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("eye_blind.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("eye_blind.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("eye_blind.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("eye.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("eye.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("eye.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("arrow_merge.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("arrow_merge.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("arrow_merge.png"), 192)})})
        Me.ImageCollection1.Owner = Me
        Me.ImageCollection1.Stream = CType(resources.GetObject("ImageCollection1.Stream"), DevExpress.Utils.DPIAwareImageCollectionStreamer)
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AllowHtmlText = True
        Me.ToolTipController1.AutoPopDelay = 1
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[True]
        Me.ToolTipController1.InitialDelay = 1
        Me.ToolTipController1.KeepWhileHovered = True
        Me.ToolTipController1.ReshowDelay = 1
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'UltraPanel1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UltraPanel1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UltraPanel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.UltraPanel1.Controls.Add(Me.GridControlInformational)
        Me.UltraPanel1.Controls.Add(Me.pnlPersons)
        Me.UltraPanel1.Controls.Add(Me.grpBijNood)
        Me.UltraPanel1.Controls.Add(Me.XtraTabControl2)
        Me.UltraPanel1.Controls.Add(Me.grpVrijeVelden)
        Me.UltraPanel1.Controls.Add(Me.GridControlReserveringRegels)
        Me.UltraPanel1.Controls.Add(Me.gpStatus)
        Me.UltraPanel1.Controls.Add(Me.gpReservering)
        Me.UltraPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraPanel1.Location = New System.Drawing.Point(0, 0)
        Me.UltraPanel1.Name = "UltraPanel1"
        Me.UltraPanel1.Size = New System.Drawing.Size(1185, 566)
        Me.UltraPanel1.TabIndex = 0
        '
        'GridControlInformational
        '
        Me.GridControlInformational.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlInformational.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.GridControlInformational.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControlInformational.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControlInformational.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControlInformational.Location = New System.Drawing.Point(5, 475)
        Me.GridControlInformational.MainView = Me.GridViewInformational
        Me.GridControlInformational.Name = "GridControlInformational"
        Me.GridControlInformational.ShowOnlyPredefinedDetails = True
        Me.GridControlInformational.Size = New System.Drawing.Size(1177, 86)
        Me.GridControlInformational.TabIndex = 33
        Me.GridControlInformational.UseEmbeddedNavigator = True
        Me.GridControlInformational.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewInformational})
        '
        'GridViewInformational
        '
        Me.GridViewInformational.ColumnPanelRowHeight = 0
        Me.GridViewInformational.FooterPanelHeight = 0
        Me.GridViewInformational.GridControl = Me.GridControlInformational
        Me.GridViewInformational.GroupRowHeight = 0
        Me.GridViewInformational.LevelIndent = 0
        Me.GridViewInformational.Name = "GridViewInformational"
        Me.GridViewInformational.OptionsCustomization.AllowGroup = False
        Me.GridViewInformational.OptionsView.ColumnAutoWidth = False
        Me.GridViewInformational.OptionsView.ShowGroupPanel = False
        Me.GridViewInformational.PreviewIndent = 0
        Me.GridViewInformational.RowHeight = 0
        Me.GridViewInformational.ViewCaptionHeight = 0
        '
        'pnlPersons
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.pnlPersons, DevExpress.Utils.DefaultBoolean.[Default])
        Me.pnlPersons.Controls.Add(Me.lblJong)
        Me.pnlPersons.Controls.Add(Me.txtAantalpersonen)
        Me.pnlPersons.Controls.Add(Me.txtJongeren)
        Me.pnlPersons.Controls.Add(Me.lblVolw)
        Me.pnlPersons.Controls.Add(Me.txtKindAantal)
        Me.pnlPersons.Controls.Add(Me.lblKind)
        Me.pnlPersons.Controls.Add(Me.txtBabyAantal)
        Me.pnlPersons.Controls.Add(Me.lblBaby)
        Me.pnlPersons.Controls.Add(Me.lblSr)
        Me.pnlPersons.Controls.Add(Me.txtSeniorAantal)
        Me.pnlPersons.Location = New System.Drawing.Point(173, 290)
        Me.pnlPersons.Name = "pnlPersons"
        Me.pnlPersons.Size = New System.Drawing.Size(245, 151)
        Me.pnlPersons.TabIndex = 32
        Me.pnlPersons.Visible = False
        '
        'lblJong
        '
        Me.lblJong.Location = New System.Drawing.Point(17, 42)
        Me.lblJong.Name = "lblJong"
        Me.lblJong.Size = New System.Drawing.Size(27, 13)
        Me.lblJong.TabIndex = 42
        Me.lblJong.Text = "Jong:"
        '
        'txtAantalpersonen
        '
        Me.txtAantalpersonen.Location = New System.Drawing.Point(131, 13)
        Me.txtAantalpersonen.Name = "txtAantalpersonen"
        Me.txtAantalpersonen.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtAantalpersonen.Properties.MaskSettings.Set("mask", "f0")
        Me.txtAantalpersonen.Size = New System.Drawing.Size(101, 20)
        Me.txtAantalpersonen.TabIndex = 0
        '
        'txtJongeren
        '
        Me.txtJongeren.Location = New System.Drawing.Point(131, 39)
        Me.txtJongeren.Name = "txtJongeren"
        Me.txtJongeren.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtJongeren.Properties.MaskSettings.Set("mask", "f0")
        Me.txtJongeren.Size = New System.Drawing.Size(101, 20)
        Me.txtJongeren.TabIndex = 1
        '
        'lblVolw
        '
        Me.lblVolw.Location = New System.Drawing.Point(17, 16)
        Me.lblVolw.Name = "lblVolw"
        Me.lblVolw.Size = New System.Drawing.Size(26, 13)
        Me.lblVolw.TabIndex = 9
        Me.lblVolw.Text = "Volw:"
        '
        'txtKindAantal
        '
        Me.txtKindAantal.Location = New System.Drawing.Point(131, 65)
        Me.txtKindAantal.Name = "txtKindAantal"
        Me.txtKindAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtKindAantal.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtKindAantal.Properties.MaskSettings.Set("mask", "f0")
        Me.txtKindAantal.Size = New System.Drawing.Size(101, 20)
        Me.txtKindAantal.TabIndex = 2
        '
        'lblKind
        '
        Me.lblKind.Location = New System.Drawing.Point(17, 68)
        Me.lblKind.Name = "lblKind"
        Me.lblKind.Size = New System.Drawing.Size(24, 13)
        Me.lblKind.TabIndex = 30
        Me.lblKind.Text = "Kind:"
        '
        'txtBabyAantal
        '
        Me.txtBabyAantal.Location = New System.Drawing.Point(131, 91)
        Me.txtBabyAantal.Name = "txtBabyAantal"
        Me.txtBabyAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtBabyAantal.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtBabyAantal.Properties.MaskSettings.Set("mask", "f0")
        Me.txtBabyAantal.Size = New System.Drawing.Size(101, 20)
        Me.txtBabyAantal.TabIndex = 3
        '
        'lblBaby
        '
        Me.lblBaby.Location = New System.Drawing.Point(17, 94)
        Me.lblBaby.Name = "lblBaby"
        Me.lblBaby.Size = New System.Drawing.Size(28, 13)
        Me.lblBaby.TabIndex = 32
        Me.lblBaby.Text = "Baby:"
        '
        'lblSr
        '
        Me.lblSr.Location = New System.Drawing.Point(17, 120)
        Me.lblSr.Name = "lblSr"
        Me.lblSr.Size = New System.Drawing.Size(14, 13)
        Me.lblSr.TabIndex = 36
        Me.lblSr.Text = "Sr:"
        '
        'txtSeniorAantal
        '
        Me.txtSeniorAantal.Location = New System.Drawing.Point(131, 117)
        Me.txtSeniorAantal.Name = "txtSeniorAantal"
        Me.txtSeniorAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSeniorAantal.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtSeniorAantal.Properties.MaskSettings.Set("mask", "f0")
        Me.txtSeniorAantal.Size = New System.Drawing.Size(101, 20)
        Me.txtSeniorAantal.TabIndex = 4
        '
        'grpBijNood
        '
        Me.grpBijNood.Controls.Add(Me.txtNoodNummer)
        Me.grpBijNood.Controls.Add(Me.txtNoodNaam)
        Me.grpBijNood.Location = New System.Drawing.Point(728, 159)
        Me.grpBijNood.Name = "grpBijNood"
        Me.grpBijNood.Size = New System.Drawing.Size(154, 85)
        Me.grpBijNood.TabIndex = 16
        Me.grpBijNood.Text = "Bij nood"
        Me.grpBijNood.ToolTipController = Me.DefaultToolTipController1.DefaultController
        '
        'txtNoodNummer
        '
        Me.txtNoodNummer.Location = New System.Drawing.Point(5, 56)
        Me.txtNoodNummer.Name = "txtNoodNummer"
        Me.txtNoodNummer.Properties.MaxLength = 255
        Me.txtNoodNummer.Properties.NullValuePrompt = "Telefoonnummer"
        Me.txtNoodNummer.Size = New System.Drawing.Size(141, 20)
        Me.txtNoodNummer.TabIndex = 1
        '
        'txtNoodNaam
        '
        Me.txtNoodNaam.Location = New System.Drawing.Point(5, 28)
        Me.txtNoodNaam.Name = "txtNoodNaam"
        Me.txtNoodNaam.Properties.MaxLength = 255
        Me.txtNoodNaam.Properties.NullValuePrompt = "Naam"
        Me.txtNoodNaam.Size = New System.Drawing.Size(141, 20)
        Me.txtNoodNaam.TabIndex = 0
        '
        'DefaultToolTipController1
        '
        Me.DefaultToolTipController1.DefaultController.AutoPopDelay = 60000
        '
        'BijlagenControl1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.BijlagenControl1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.BijlagenControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BijlagenControl1.Location = New System.Drawing.Point(0, 0)
        Me.BijlagenControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.BijlagenControl1.Name = "BijlagenControl1"
        Me.BijlagenControl1.Size = New System.Drawing.Size(810, 156)
        Me.BijlagenControl1.TabIndex = 0
        '
        'DockPanel1_Container
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.DockPanel1_Container, DevExpress.Utils.DefaultBoolean.[Default])
        Me.DockPanel1_Container.Controls.Add(Me.XtraTabControl1)
        Me.DockPanel1_Container.Controls.Add(Me.gpTotalen)
        Me.DockPanel1_Container.Location = New System.Drawing.Point(3, 26)
        Me.DockPanel1_Container.Margin = New System.Windows.Forms.Padding(2)
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        Me.DockPanel1_Container.Size = New System.Drawing.Size(1179, 181)
        Me.DockPanel1_Container.TabIndex = 0
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabBetalingen
        Me.XtraTabControl1.Size = New System.Drawing.Size(812, 181)
        Me.XtraTabControl1.TabIndex = 13
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabBetalingen, Me.tabReizigers, Me.tabBijlagen, Me.tabPageFacturen, Me.XtraTabPage2, Me.tabPrijsBepaling, Me.XtraTabPage1, Me.XtraTabPage4, Me.tabKeyplan})
        '
        'tabBetalingen
        '
        Me.tabBetalingen.Controls.Add(Me.txtPayOnArrival)
        Me.tabBetalingen.Controls.Add(Me.LabelControl6)
        Me.tabBetalingen.Controls.Add(Me.chkBetaaldatumsOpSlot)
        Me.tabBetalingen.Controls.Add(Me.cmbRestbetalingBedrag)
        Me.tabBetalingen.Controls.Add(Me.cmbAanbetalingBedrag)
        Me.tabBetalingen.Controls.Add(Me.LabelControl7)
        Me.tabBetalingen.Controls.Add(Me.GridControlBetalingen)
        Me.tabBetalingen.Controls.Add(Me.cmbAanbetaling)
        Me.tabBetalingen.Controls.Add(Me.txtBetaald)
        Me.tabBetalingen.Controls.Add(Me.cmbBetalenVoor)
        Me.tabBetalingen.Controls.Add(Me.LabelControl12)
        Me.tabBetalingen.Controls.Add(Me.txtTeBetalen)
        Me.tabBetalingen.Controls.Add(Me.LabelControl11)
        Me.tabBetalingen.Controls.Add(Me.LabelControl13)
        Me.tabBetalingen.Name = "tabBetalingen"
        Me.tabBetalingen.Size = New System.Drawing.Size(810, 156)
        Me.tabBetalingen.Text = "Betalingen"
        '
        'txtPayOnArrival
        '
        Me.txtPayOnArrival.Location = New System.Drawing.Point(97, 56)
        Me.txtPayOnArrival.Name = "txtPayOnArrival"
        EditorButtonImageOptions1.SvgImage = My.Resources.svgImages.folders2
        EditorButtonImageOptions1.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.txtPayOnArrival.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.OpenInNewWindow, "Kies", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtPayOnArrival.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPayOnArrival.Properties.MaskSettings.Set("mask", "c2")
        Me.txtPayOnArrival.Size = New System.Drawing.Size(173, 20)
        Me.txtPayOnArrival.TabIndex = 43
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(12, 59)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(60, 13)
        Me.LabelControl6.TabIndex = 42
        Me.LabelControl6.Text = "Bij aankomst"
        '
        'chkBetaaldatumsOpSlot
        '
        Me.chkBetaaldatumsOpSlot.Location = New System.Drawing.Point(12, 133)
        Me.chkBetaaldatumsOpSlot.Name = "chkBetaaldatumsOpSlot"
        Me.chkBetaaldatumsOpSlot.Properties.Caption = "Betaaldatums op slot"
        Me.chkBetaaldatumsOpSlot.Size = New System.Drawing.Size(166, 20)
        Me.chkBetaaldatumsOpSlot.TabIndex = 41
        '
        'cmbRestbetalingBedrag
        '
        Me.cmbRestbetalingBedrag.Location = New System.Drawing.Point(187, 32)
        Me.cmbRestbetalingBedrag.Name = "cmbRestbetalingBedrag"
        Me.cmbRestbetalingBedrag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbRestbetalingBedrag.Properties.Mask.EditMask = "c2"
        Me.cmbRestbetalingBedrag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.cmbRestbetalingBedrag.Properties.ReadOnly = True
        Me.cmbRestbetalingBedrag.Size = New System.Drawing.Size(83, 20)
        Me.cmbRestbetalingBedrag.TabIndex = 27
        '
        'cmbAanbetalingBedrag
        '
        Me.cmbAanbetalingBedrag.Location = New System.Drawing.Point(187, 6)
        Me.cmbAanbetalingBedrag.Name = "cmbAanbetalingBedrag"
        Me.cmbAanbetalingBedrag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbAanbetalingBedrag.Properties.Mask.EditMask = "c2"
        Me.cmbAanbetalingBedrag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.cmbAanbetalingBedrag.Size = New System.Drawing.Size(83, 20)
        Me.cmbAanbetalingBedrag.TabIndex = 26
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(12, 35)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(26, 13)
        Me.LabelControl7.TabIndex = 23
        Me.LabelControl7.Text = "Rest:"
        '
        'GridControlBetalingen
        '
        Me.GridControlBetalingen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlBetalingen.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.GridControlBetalingen.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControlBetalingen.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControlBetalingen.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControlBetalingen.Location = New System.Drawing.Point(276, 3)
        Me.GridControlBetalingen.MainView = Me.GridViewBetalingen
        Me.GridControlBetalingen.Name = "GridControlBetalingen"
        Me.GridControlBetalingen.Size = New System.Drawing.Size(527, 147)
        Me.GridControlBetalingen.TabIndex = 19
        Me.GridControlBetalingen.UseEmbeddedNavigator = True
        Me.GridControlBetalingen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewBetalingen})
        '
        'GridViewBetalingen
        '
        Me.GridViewBetalingen.ColumnPanelRowHeight = 0
        Me.GridViewBetalingen.DetailHeight = 239
        Me.GridViewBetalingen.FixedLineWidth = 1
        Me.GridViewBetalingen.FooterPanelHeight = 0
        Me.GridViewBetalingen.GridControl = Me.GridControlBetalingen
        Me.GridViewBetalingen.GroupRowHeight = 0
        Me.GridViewBetalingen.LevelIndent = 0
        Me.GridViewBetalingen.Name = "GridViewBetalingen"
        Me.GridViewBetalingen.OptionsBehavior.ReadOnly = True
        Me.GridViewBetalingen.OptionsView.ShowGroupPanel = False
        Me.GridViewBetalingen.PreviewIndent = 0
        Me.GridViewBetalingen.RowHeight = 0
        Me.GridViewBetalingen.ViewCaptionHeight = 0
        '
        'cmbAanbetaling
        '
        Me.cmbAanbetaling.EditValue = Nothing
        Me.cmbAanbetaling.Location = New System.Drawing.Point(97, 6)
        Me.cmbAanbetaling.Name = "cmbAanbetaling"
        Me.cmbAanbetaling.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbAanbetaling.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cmbAanbetaling.Size = New System.Drawing.Size(84, 20)
        Me.cmbAanbetaling.TabIndex = 21
        '
        'txtBetaald
        '
        Me.txtBetaald.Location = New System.Drawing.Point(97, 81)
        Me.txtBetaald.Name = "txtBetaald"
        Me.txtBetaald.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtBetaald.Properties.Mask.EditMask = "c2"
        Me.txtBetaald.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtBetaald.Properties.ReadOnly = True
        Me.txtBetaald.Size = New System.Drawing.Size(84, 20)
        Me.txtBetaald.TabIndex = 15
        '
        'cmbBetalenVoor
        '
        Me.cmbBetalenVoor.EditValue = Nothing
        Me.cmbBetalenVoor.Location = New System.Drawing.Point(97, 32)
        Me.cmbBetalenVoor.Name = "cmbBetalenVoor"
        Me.cmbBetalenVoor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbBetalenVoor.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cmbBetalenVoor.Size = New System.Drawing.Size(84, 20)
        Me.cmbBetalenVoor.TabIndex = 22
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(12, 84)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(40, 13)
        Me.LabelControl12.TabIndex = 16
        Me.LabelControl12.Text = "Betaald:"
        '
        'txtTeBetalen
        '
        Me.txtTeBetalen.Location = New System.Drawing.Point(97, 107)
        Me.txtTeBetalen.Name = "txtTeBetalen"
        Me.txtTeBetalen.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtTeBetalen.Properties.Mask.EditMask = "c2"
        Me.txtTeBetalen.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTeBetalen.Properties.ReadOnly = True
        Me.txtTeBetalen.Size = New System.Drawing.Size(84, 20)
        Me.txtTeBetalen.TabIndex = 17
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(12, 9)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl11.TabIndex = 20
        Me.LabelControl11.Text = "Aanbetaling:"
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(12, 110)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(55, 13)
        Me.LabelControl13.TabIndex = 18
        Me.LabelControl13.Text = "Te betalen:"
        '
        'tabReizigers
        '
        Me.tabReizigers.Controls.Add(Me.gridReizigers)
        Me.tabReizigers.Name = "tabReizigers"
        Me.tabReizigers.Size = New System.Drawing.Size(810, 156)
        Me.tabReizigers.Text = "Reizigers"
        '
        'gridReizigers
        '
        Me.gridReizigers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridReizigers.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.gridReizigers.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gridReizigers.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gridReizigers.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.gridReizigers.Location = New System.Drawing.Point(0, 0)
        Me.gridReizigers.MainView = Me.GridView1
        Me.gridReizigers.Name = "gridReizigers"
        Me.gridReizigers.Size = New System.Drawing.Size(810, 156)
        Me.gridReizigers.TabIndex = 3
        Me.gridReizigers.UseEmbeddedNavigator = True
        Me.gridReizigers.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.ColumnPanelRowHeight = 0
        Me.GridView1.DetailHeight = 239
        Me.GridView1.FixedLineWidth = 1
        Me.GridView1.FooterPanelHeight = 0
        Me.GridView1.GridControl = Me.gridReizigers
        Me.GridView1.GroupRowHeight = 0
        Me.GridView1.LevelIndent = 0
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsDetail.EnableMasterViewMode = False
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.PreviewIndent = 0
        Me.GridView1.RowHeight = 0
        Me.GridView1.ViewCaptionHeight = 0
        '
        'tabBijlagen
        '
        Me.tabBijlagen.Controls.Add(Me.BijlagenControl1)
        Me.tabBijlagen.Name = "tabBijlagen"
        Me.tabBijlagen.Size = New System.Drawing.Size(810, 156)
        Me.tabBijlagen.Text = "Bijlagen"
        '
        'tabPageFacturen
        '
        Me.tabPageFacturen.Controls.Add(Me.gridHistorie)
        Me.tabPageFacturen.Name = "tabPageFacturen"
        Me.tabPageFacturen.Size = New System.Drawing.Size(810, 156)
        Me.tabPageFacturen.Text = "Extra orders && facturen"
        '
        'gridHistorie
        '
        Me.gridHistorie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridHistorie.Location = New System.Drawing.Point(0, 0)
        Me.gridHistorie.MainView = Me.GridViewHistorie
        Me.gridHistorie.Name = "gridHistorie"
        Me.gridHistorie.Size = New System.Drawing.Size(810, 156)
        Me.gridHistorie.TabIndex = 2
        Me.gridHistorie.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewHistorie})
        '
        'GridViewHistorie
        '
        Me.GridViewHistorie.ColumnPanelRowHeight = 0
        Me.GridViewHistorie.DetailHeight = 239
        Me.GridViewHistorie.FixedLineWidth = 1
        Me.GridViewHistorie.FooterPanelHeight = 0
        Me.GridViewHistorie.GridControl = Me.gridHistorie
        Me.GridViewHistorie.GroupRowHeight = 0
        Me.GridViewHistorie.LevelIndent = 0
        Me.GridViewHistorie.Name = "GridViewHistorie"
        Me.GridViewHistorie.OptionsBehavior.Editable = False
        Me.GridViewHistorie.OptionsBehavior.ReadOnly = True
        Me.GridViewHistorie.OptionsCustomization.AllowGroup = False
        Me.GridViewHistorie.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewHistorie.OptionsView.ColumnAutoWidth = False
        Me.GridViewHistorie.OptionsView.ShowGroupPanel = False
        Me.GridViewHistorie.PreviewIndent = 0
        Me.GridViewHistorie.RowHeight = 0
        Me.GridViewHistorie.ViewCaptionHeight = 0
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.toggleAudit)
        Me.XtraTabPage2.Controls.Add(Me.GridControlAudit)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(810, 156)
        Me.XtraTabPage2.Text = "Auditing"
        '
        'toggleAudit
        '
        Me.toggleAudit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.toggleAudit.Location = New System.Drawing.Point(484, 126)
        Me.toggleAudit.Name = "toggleAudit"
        Me.toggleAudit.Properties.OffText = "Audit"
        Me.toggleAudit.Properties.OnText = "Audit"
        Me.toggleAudit.Size = New System.Drawing.Size(87, 18)
        Me.toggleAudit.TabIndex = 34
        '
        'GridControlAudit
        '
        Me.GridControlAudit.DataSource = Me.GarrofenAuditViewBindingSource
        Me.GridControlAudit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlAudit.Location = New System.Drawing.Point(0, 0)
        Me.GridControlAudit.MainView = Me.ItemsView1
        Me.GridControlAudit.Name = "GridControlAudit"
        Me.GridControlAudit.Size = New System.Drawing.Size(810, 156)
        Me.GridControlAudit.TabIndex = 3
        Me.GridControlAudit.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ItemsView1})
        '
        'GarrofenAuditViewBindingSource
        '
        Me.GarrofenAuditViewBindingSource.DataSource = GetType(GarrofenAuditView)
        '
        'ItemsView1
        '
        Me.ItemsView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDatumtijdLaatstGewijzigd, Me.colUserName, Me.colMessage, Me.colAuditID, Me.colIsAudit, Me.colCurrentIcon})
        Me.ItemsView1.DetailHeight = 239
        Me.ItemsView1.GridControl = Me.GridControlAudit
        Me.ItemsView1.HtmlImages = Me.SvgImageCollection1
        Me.ItemsView1.HtmlTemplate.Styles = resources.GetString("ItemsView1.HtmlTemplate.Styles")
        Me.ItemsView1.HtmlTemplate.Template = resources.GetString("ItemsView1.HtmlTemplate.Template")
        Me.ItemsView1.Name = "ItemsView1"
        Me.ItemsView1.OptionsBehavior.Editable = False
        Me.ItemsView1.OptionsBehavior.ReadOnly = True
        Me.ItemsView1.ViewCaptionHeight = 0
        '
        'colDatumtijdLaatstGewijzigd
        '
        Me.colDatumtijdLaatstGewijzigd.DisplayFormat.FormatString = "g"
        Me.colDatumtijdLaatstGewijzigd.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colDatumtijdLaatstGewijzigd.FieldName = "DatumtijdLaatstGewijzigd"
        Me.colDatumtijdLaatstGewijzigd.Name = "colDatumtijdLaatstGewijzigd"
        Me.colDatumtijdLaatstGewijzigd.Visible = True
        Me.colDatumtijdLaatstGewijzigd.VisibleIndex = 0
        '
        'colUserName
        '
        Me.colUserName.FieldName = "UserName"
        Me.colUserName.Name = "colUserName"
        Me.colUserName.Visible = True
        Me.colUserName.VisibleIndex = 2
        '
        'colMessage
        '
        Me.colMessage.FieldName = "Message"
        Me.colMessage.Name = "colMessage"
        Me.colMessage.Visible = True
        Me.colMessage.VisibleIndex = 3
        '
        'colAuditID
        '
        Me.colAuditID.FieldName = "AuditID"
        Me.colAuditID.Name = "colAuditID"
        Me.colAuditID.Visible = True
        Me.colAuditID.VisibleIndex = 4
        '
        'colIsAudit
        '
        Me.colIsAudit.FieldName = "IsAudit"
        Me.colIsAudit.Name = "colIsAudit"
        Me.colIsAudit.Visible = True
        Me.colIsAudit.VisibleIndex = 5
        '
        'colCurrentIcon
        '
        Me.colCurrentIcon.FieldName = "HistoryImage"
        Me.colCurrentIcon.Name = "colCurrentIcon"
        Me.colCurrentIcon.Visible = True
        Me.colCurrentIcon.VisibleIndex = 1
        '
        'SvgImageCollection1
        '
        Me.SvgImageCollection1.Add("glyph_mail", "image://svgimages/outlook inspired/glyph_mail.svg")
        Me.SvgImageCollection1.Add("print", "image://svgimages/print/print.svg")
        Me.SvgImageCollection1.Add("zoom", "image://svgimages/diagramicons/zoom.svg")
        Me.SvgImageCollection1.Add("actions_edit", "image://svgimages/icon builder/actions_edit.svg")
        Me.SvgImageCollection1.Add("currency", "image://svgimages/dashboards/currency.svg")
        Me.SvgImageCollection1.Add("bo_audit_changehistory", "image://svgimages/business objects/bo_audit_changehistory.svg")
        '
        'tabPrijsBepaling
        '
        Me.tabPrijsBepaling.Controls.Add(Me.txtPrijs)
        Me.tabPrijsBepaling.Name = "tabPrijsBepaling"
        Me.tabPrijsBepaling.Size = New System.Drawing.Size(810, 156)
        Me.tabPrijsBepaling.Text = "Prijsberekening"
        '
        'txtPrijs
        '
        Me.txtPrijs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPrijs.Location = New System.Drawing.Point(0, 0)
        Me.txtPrijs.Name = "txtPrijs"
        Me.txtPrijs.Size = New System.Drawing.Size(810, 156)
        Me.txtPrijs.TabIndex = 0
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.chkTaken)
        Me.XtraTabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(810, 156)
        Me.XtraTabPage1.Text = "Taken"
        '
        'chkTaken
        '
        Me.chkTaken.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkTaken.Location = New System.Drawing.Point(0, 0)
        Me.chkTaken.Margin = New System.Windows.Forms.Padding(2)
        Me.chkTaken.Name = "chkTaken"
        Me.chkTaken.Size = New System.Drawing.Size(810, 156)
        Me.chkTaken.TabIndex = 0
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.GridControlOnlinePayments)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(810, 156)
        Me.XtraTabPage4.Text = "Online betaalpogingen"
        '
        'GridControlOnlinePayments
        '
        Me.GridControlOnlinePayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlOnlinePayments.Location = New System.Drawing.Point(0, 0)
        Me.GridControlOnlinePayments.MainView = Me.GridViewOnlinePayments
        Me.GridControlOnlinePayments.Name = "GridControlOnlinePayments"
        Me.GridControlOnlinePayments.Size = New System.Drawing.Size(810, 156)
        Me.GridControlOnlinePayments.TabIndex = 4
        Me.GridControlOnlinePayments.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewOnlinePayments})
        '
        'GridViewOnlinePayments
        '
        Me.GridViewOnlinePayments.ColumnPanelRowHeight = 0
        Me.GridViewOnlinePayments.DetailHeight = 239
        Me.GridViewOnlinePayments.FixedLineWidth = 1
        Me.GridViewOnlinePayments.FooterPanelHeight = 0
        Me.GridViewOnlinePayments.GridControl = Me.GridControlOnlinePayments
        Me.GridViewOnlinePayments.GroupRowHeight = 0
        Me.GridViewOnlinePayments.LevelIndent = 0
        Me.GridViewOnlinePayments.Name = "GridViewOnlinePayments"
        Me.GridViewOnlinePayments.OptionsBehavior.Editable = False
        Me.GridViewOnlinePayments.OptionsBehavior.ReadOnly = True
        Me.GridViewOnlinePayments.OptionsCustomization.AllowGroup = False
        Me.GridViewOnlinePayments.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewOnlinePayments.OptionsView.ColumnAutoWidth = False
        Me.GridViewOnlinePayments.OptionsView.ShowGroupPanel = False
        Me.GridViewOnlinePayments.PreviewIndent = 0
        Me.GridViewOnlinePayments.RowHeight = 0
        Me.GridViewOnlinePayments.ViewCaptionHeight = 0
        '
        'tabKeyplan
        '
        Me.tabKeyplan.Controls.Add(Me.GridControlKeplanTaken)
        Me.tabKeyplan.Name = "tabKeyplan"
        Me.tabKeyplan.Size = New System.Drawing.Size(810, 156)
        Me.tabKeyplan.Text = "Keyplan taken"
        '
        'GridControlKeplanTaken
        '
        Me.GridControlKeplanTaken.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlKeplanTaken.Location = New System.Drawing.Point(0, 0)
        Me.GridControlKeplanTaken.MainView = Me.GridViewKeyplanTaken
        Me.GridControlKeplanTaken.Name = "GridControlKeplanTaken"
        Me.GridControlKeplanTaken.Size = New System.Drawing.Size(810, 156)
        Me.GridControlKeplanTaken.TabIndex = 5
        Me.GridControlKeplanTaken.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewKeyplanTaken})
        '
        'GridViewKeyplanTaken
        '
        Me.GridViewKeyplanTaken.ColumnPanelRowHeight = 0
        Me.GridViewKeyplanTaken.DetailHeight = 239
        Me.GridViewKeyplanTaken.FixedLineWidth = 1
        Me.GridViewKeyplanTaken.FooterPanelHeight = 0
        Me.GridViewKeyplanTaken.GridControl = Me.GridControlKeplanTaken
        Me.GridViewKeyplanTaken.GroupRowHeight = 0
        Me.GridViewKeyplanTaken.LevelIndent = 0
        Me.GridViewKeyplanTaken.Name = "GridViewKeyplanTaken"
        Me.GridViewKeyplanTaken.OptionsBehavior.Editable = False
        Me.GridViewKeyplanTaken.OptionsBehavior.ReadOnly = True
        Me.GridViewKeyplanTaken.OptionsCustomization.AllowGroup = False
        Me.GridViewKeyplanTaken.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewKeyplanTaken.OptionsView.ColumnAutoWidth = False
        Me.GridViewKeyplanTaken.OptionsView.ShowGroupPanel = False
        Me.GridViewKeyplanTaken.PreviewIndent = 0
        Me.GridViewKeyplanTaken.RowHeight = 0
        Me.GridViewKeyplanTaken.ViewCaptionHeight = 0
        '
        'gpTotalen
        '
        Me.gpTotalen.Controls.Add(Me.SimpleButton1)
        Me.gpTotalen.Controls.Add(Me.lblTouroperatorProvisieBedrag)
        Me.gpTotalen.Controls.Add(Me.txtTouroperatorProvisieBedrag)
        Me.gpTotalen.Controls.Add(Me.lblTouroperatorProvisiePercentage)
        Me.gpTotalen.Controls.Add(Me.txtTouroperatorProvisiePercentage)
        Me.gpTotalen.Controls.Add(Me.lblProvisieBedrag)
        Me.gpTotalen.Controls.Add(Me.txtProvisieBedr)
        Me.gpTotalen.Controls.Add(Me.lblProvisie)
        Me.gpTotalen.Controls.Add(Me.txtProvisiePerc)
        Me.gpTotalen.Controls.Add(Me.lblBtwOverig)
        Me.gpTotalen.Controls.Add(Me.txtTotaalBtwOverig)
        Me.gpTotalen.Controls.Add(Me.lblBtwLaag)
        Me.gpTotalen.Controls.Add(Me.txtTotaalBtwLaag)
        Me.gpTotalen.Controls.Add(Me.lblTotaalEx)
        Me.gpTotalen.Controls.Add(Me.txtTotaalInclBtw)
        Me.gpTotalen.Controls.Add(Me.txtTotaalExBtw)
        Me.gpTotalen.Controls.Add(Me.LabelControl9)
        Me.gpTotalen.Controls.Add(Me.lblBtwHoog)
        Me.gpTotalen.Controls.Add(Me.txtTotaalBtwHoog)
        Me.gpTotalen.Dock = System.Windows.Forms.DockStyle.Right
        Me.gpTotalen.Location = New System.Drawing.Point(812, 0)
        Me.gpTotalen.Name = "gpTotalen"
        Me.gpTotalen.Size = New System.Drawing.Size(367, 181)
        Me.gpTotalen.TabIndex = 12
        Me.gpTotalen.Text = "Totalen"
        Me.gpTotalen.ToolTipController = Me.DefaultToolTipController1.DefaultController
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(193, 102)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(122, 23)
        Me.SimpleButton1.TabIndex = 31
        Me.SimpleButton1.Text = "Provisies aanpassen"
        '
        'lblTouroperatorProvisieBedrag
        '
        Me.lblTouroperatorProvisieBedrag.Location = New System.Drawing.Point(11, 157)
        Me.lblTouroperatorProvisieBedrag.Name = "lblTouroperatorProvisieBedrag"
        Me.lblTouroperatorProvisieBedrag.Size = New System.Drawing.Size(80, 13)
        Me.lblTouroperatorProvisieBedrag.TabIndex = 30
        Me.lblTouroperatorProvisieBedrag.Text = "Tourop. prov. €:"
        '
        'txtTouroperatorProvisieBedrag
        '
        Me.txtTouroperatorProvisieBedrag.Location = New System.Drawing.Point(102, 154)
        Me.txtTouroperatorProvisieBedrag.Name = "txtTouroperatorProvisieBedrag"
        Me.txtTouroperatorProvisieBedrag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtTouroperatorProvisieBedrag.Properties.Mask.EditMask = "c2"
        Me.txtTouroperatorProvisieBedrag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTouroperatorProvisieBedrag.Properties.ReadOnly = True
        Me.txtTouroperatorProvisieBedrag.Properties.UseReadOnlyAppearance = False
        Me.txtTouroperatorProvisieBedrag.Size = New System.Drawing.Size(83, 20)
        Me.txtTouroperatorProvisieBedrag.TabIndex = 29
        '
        'lblTouroperatorProvisiePercentage
        '
        Me.lblTouroperatorProvisiePercentage.Location = New System.Drawing.Point(11, 131)
        Me.lblTouroperatorProvisiePercentage.Name = "lblTouroperatorProvisiePercentage"
        Me.lblTouroperatorProvisiePercentage.Size = New System.Drawing.Size(85, 13)
        Me.lblTouroperatorProvisiePercentage.TabIndex = 28
        Me.lblTouroperatorProvisiePercentage.Text = "Tourop. prov. %:"
        '
        'txtTouroperatorProvisiePercentage
        '
        Me.txtTouroperatorProvisiePercentage.Location = New System.Drawing.Point(102, 128)
        Me.txtTouroperatorProvisiePercentage.Name = "txtTouroperatorProvisiePercentage"
        Me.txtTouroperatorProvisiePercentage.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtTouroperatorProvisiePercentage.Properties.Mask.EditMask = "P"
        Me.txtTouroperatorProvisiePercentage.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTouroperatorProvisiePercentage.Properties.ReadOnly = True
        Me.txtTouroperatorProvisiePercentage.Properties.UseReadOnlyAppearance = False
        Me.txtTouroperatorProvisiePercentage.Size = New System.Drawing.Size(83, 20)
        Me.txtTouroperatorProvisiePercentage.TabIndex = 27
        '
        'lblProvisieBedrag
        '
        Me.lblProvisieBedrag.Location = New System.Drawing.Point(11, 105)
        Me.lblProvisieBedrag.Name = "lblProvisieBedrag"
        Me.lblProvisieBedrag.Size = New System.Drawing.Size(50, 13)
        Me.lblProvisieBedrag.TabIndex = 26
        Me.lblProvisieBedrag.Text = "Provisie €:"
        '
        'txtProvisieBedr
        '
        Me.txtProvisieBedr.Location = New System.Drawing.Point(102, 102)
        Me.txtProvisieBedr.Name = "txtProvisieBedr"
        Me.txtProvisieBedr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtProvisieBedr.Properties.Mask.EditMask = "c2"
        Me.txtProvisieBedr.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtProvisieBedr.Properties.ReadOnly = True
        Me.txtProvisieBedr.Properties.UseReadOnlyAppearance = False
        Me.txtProvisieBedr.Size = New System.Drawing.Size(83, 20)
        Me.txtProvisieBedr.TabIndex = 25
        '
        'lblProvisie
        '
        Me.lblProvisie.Location = New System.Drawing.Point(11, 79)
        Me.lblProvisie.Name = "lblProvisie"
        Me.lblProvisie.Size = New System.Drawing.Size(55, 13)
        Me.lblProvisie.TabIndex = 24
        Me.lblProvisie.Text = "Provisie %:"
        '
        'txtProvisiePerc
        '
        Me.txtProvisiePerc.Location = New System.Drawing.Point(102, 76)
        Me.txtProvisiePerc.Name = "txtProvisiePerc"
        Me.txtProvisiePerc.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtProvisiePerc.Properties.Mask.EditMask = "P"
        Me.txtProvisiePerc.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtProvisiePerc.Properties.ReadOnly = True
        Me.txtProvisiePerc.Properties.UseReadOnlyAppearance = False
        Me.txtProvisiePerc.Size = New System.Drawing.Size(83, 20)
        Me.txtProvisiePerc.TabIndex = 23
        '
        'lblBtwOverig
        '
        Me.lblBtwOverig.Location = New System.Drawing.Point(193, 79)
        Me.lblBtwOverig.Name = "lblBtwOverig"
        Me.lblBtwOverig.Size = New System.Drawing.Size(55, 13)
        Me.lblBtwOverig.TabIndex = 22
        Me.lblBtwOverig.Text = "Btw overig:"
        '
        'txtTotaalBtwOverig
        '
        Me.txtTotaalBtwOverig.Location = New System.Drawing.Point(284, 76)
        Me.txtTotaalBtwOverig.Name = "txtTotaalBtwOverig"
        Me.txtTotaalBtwOverig.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtTotaalBtwOverig.Properties.Mask.EditMask = "c2"
        Me.txtTotaalBtwOverig.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTotaalBtwOverig.Properties.ReadOnly = True
        Me.txtTotaalBtwOverig.Size = New System.Drawing.Size(78, 20)
        Me.txtTotaalBtwOverig.TabIndex = 21
        '
        'lblBtwLaag
        '
        Me.lblBtwLaag.Location = New System.Drawing.Point(193, 53)
        Me.lblBtwLaag.Name = "lblBtwLaag"
        Me.lblBtwLaag.Size = New System.Drawing.Size(45, 13)
        Me.lblBtwLaag.TabIndex = 20
        Me.lblBtwLaag.Text = "Btw laag:"
        '
        'txtTotaalBtwLaag
        '
        Me.txtTotaalBtwLaag.Location = New System.Drawing.Point(284, 50)
        Me.txtTotaalBtwLaag.Name = "txtTotaalBtwLaag"
        Me.txtTotaalBtwLaag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtTotaalBtwLaag.Properties.Mask.EditMask = "c2"
        Me.txtTotaalBtwLaag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTotaalBtwLaag.Properties.ReadOnly = True
        Me.txtTotaalBtwLaag.Size = New System.Drawing.Size(78, 20)
        Me.txtTotaalBtwLaag.TabIndex = 19
        '
        'lblTotaalEx
        '
        Me.lblTotaalEx.Location = New System.Drawing.Point(11, 53)
        Me.lblTotaalEx.Name = "lblTotaalEx"
        Me.lblTotaalEx.Size = New System.Drawing.Size(48, 13)
        Me.lblTotaalEx.TabIndex = 18
        Me.lblTotaalEx.Text = "Excl. btw:"
        '
        'txtTotaalInclBtw
        '
        Me.txtTotaalInclBtw.Location = New System.Drawing.Point(102, 24)
        Me.txtTotaalInclBtw.Name = "txtTotaalInclBtw"
        Me.txtTotaalInclBtw.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtTotaalInclBtw.Properties.Mask.EditMask = "c2"
        Me.txtTotaalInclBtw.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTotaalInclBtw.Properties.ReadOnly = True
        Me.txtTotaalInclBtw.Size = New System.Drawing.Size(83, 20)
        Me.txtTotaalInclBtw.TabIndex = 13
        '
        'txtTotaalExBtw
        '
        Me.txtTotaalExBtw.Location = New System.Drawing.Point(102, 50)
        Me.txtTotaalExBtw.Name = "txtTotaalExBtw"
        Me.txtTotaalExBtw.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtTotaalExBtw.Properties.Mask.EditMask = "c2"
        Me.txtTotaalExBtw.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTotaalExBtw.Properties.ReadOnly = True
        Me.txtTotaalExBtw.Size = New System.Drawing.Size(83, 20)
        Me.txtTotaalExBtw.TabIndex = 17
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(11, 27)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl9.TabIndex = 14
        Me.LabelControl9.Text = "Incl. btw:"
        '
        'lblBtwHoog
        '
        Me.lblBtwHoog.Location = New System.Drawing.Point(193, 27)
        Me.lblBtwHoog.Name = "lblBtwHoog"
        Me.lblBtwHoog.Size = New System.Drawing.Size(49, 13)
        Me.lblBtwHoog.TabIndex = 16
        Me.lblBtwHoog.Text = "Btw hoog:"
        '
        'txtTotaalBtwHoog
        '
        Me.txtTotaalBtwHoog.Location = New System.Drawing.Point(284, 24)
        Me.txtTotaalBtwHoog.Name = "txtTotaalBtwHoog"
        Me.txtTotaalBtwHoog.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtTotaalBtwHoog.Properties.Mask.EditMask = "c2"
        Me.txtTotaalBtwHoog.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTotaalBtwHoog.Properties.ReadOnly = True
        Me.txtTotaalBtwHoog.Size = New System.Drawing.Size(78, 20)
        Me.txtTotaalBtwHoog.TabIndex = 15
        '
        'DockPanel2_Container
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.DockPanel2_Container, DevExpress.Utils.DefaultBoolean.[Default])
        Me.DockPanel2_Container.Location = New System.Drawing.Point(4, 26)
        Me.DockPanel2_Container.Name = "DockPanel2_Container"
        Me.DockPanel2_Container.Size = New System.Drawing.Size(293, 747)
        Me.DockPanel2_Container.TabIndex = 0
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Location = New System.Drawing.Point(888, 5)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.tabMemo
        Me.XtraTabControl2.Size = New System.Drawing.Size(366, 239)
        Me.XtraTabControl2.TabIndex = 15
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabMemo, Me.tabMemoIntern, Me.tabDetails, Me.XtraTabPage3, Me.tabExtra})
        '
        'tabMemo
        '
        Me.tabMemo.Controls.Add(Me.txtMemo)
        Me.tabMemo.Name = "tabMemo"
        Me.tabMemo.Size = New System.Drawing.Size(364, 214)
        Me.tabMemo.Text = "Memo"
        '
        'txtMemo
        '
        Me.txtMemo.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.txtMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemo.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.txtMemo.Location = New System.Drawing.Point(0, 0)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(364, 214)
        Me.txtMemo.TabIndex = 0
        '
        'tabMemoIntern
        '
        Me.tabMemoIntern.Controls.Add(Me.txtMemoIntern)
        Me.tabMemoIntern.Name = "tabMemoIntern"
        Me.tabMemoIntern.Size = New System.Drawing.Size(364, 214)
        Me.tabMemoIntern.Text = "Memo intern"
        '
        'txtMemoIntern
        '
        Me.txtMemoIntern.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.txtMemoIntern.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemoIntern.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.txtMemoIntern.Location = New System.Drawing.Point(0, 0)
        Me.txtMemoIntern.Name = "txtMemoIntern"
        Me.txtMemoIntern.Size = New System.Drawing.Size(364, 214)
        Me.txtMemoIntern.TabIndex = 2
        '
        'tabDetails
        '
        Me.tabDetails.Margin = New System.Windows.Forms.Padding(2)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.Size = New System.Drawing.Size(364, 214)
        Me.tabDetails.Text = "Details"
        '
        'tabExtra
        '
        Me.tabExtra.Controls.Add(Me.cmbAangebrachtDoor)
        Me.tabExtra.Controls.Add(Me.LabelControl8)
        Me.tabExtra.Margin = New System.Windows.Forms.Padding(2)
        Me.tabExtra.Name = "tabExtra"
        Me.tabExtra.Size = New System.Drawing.Size(364, 214)
        Me.tabExtra.Text = "Extra"
        '
        'cmbAangebrachtDoor
        '
        Me.cmbAangebrachtDoor.EditValue = ""
        Me.cmbAangebrachtDoor.Location = New System.Drawing.Point(108, 13)
        Me.cmbAangebrachtDoor.Name = "cmbAangebrachtDoor"
        Me.cmbAangebrachtDoor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, True, True, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.cmbAangebrachtDoor.Properties.NullText = ""
        Me.cmbAangebrachtDoor.Properties.PopupView = Me.GridView4
        Me.cmbAangebrachtDoor.Properties.UseCtrlScroll = True
        Me.cmbAangebrachtDoor.Size = New System.Drawing.Size(185, 20)
        Me.cmbAangebrachtDoor.TabIndex = 12
        '
        'GridView4
        '
        Me.GridView4.ColumnPanelRowHeight = 0
        Me.GridView4.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView4.FooterPanelHeight = 0
        Me.GridView4.GroupRowHeight = 0
        Me.GridView4.LevelIndent = 0
        Me.GridView4.Name = "GridView4"
        Me.GridView4.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView4.OptionsView.ShowGroupPanel = False
        Me.GridView4.PreviewIndent = 0
        Me.GridView4.RowHeight = 0
        Me.GridView4.ViewCaptionHeight = 0
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(9, 16)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl8.TabIndex = 11
        Me.LabelControl8.Text = "Aangebracht door:"
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.txtHousekeeping5Text)
        Me.XtraTabPage3.Controls.Add(Me.txtHousekeeping4Text)
        Me.XtraTabPage3.Controls.Add(Me.txtHousekeeping3Text)
        Me.XtraTabPage3.Controls.Add(Me.txtHousekeeping2Text)
        Me.XtraTabPage3.Controls.Add(Me.lblHousekeeping5)
        Me.XtraTabPage3.Controls.Add(Me.txtHousekeeping5)
        Me.XtraTabPage3.Controls.Add(Me.lblHousekeeping4)
        Me.XtraTabPage3.Controls.Add(Me.txtHousekeeping4)
        Me.XtraTabPage3.Controls.Add(Me.lblHousekeeping3)
        Me.XtraTabPage3.Controls.Add(Me.txtHousekeeping3)
        Me.XtraTabPage3.Controls.Add(Me.lblHousekeeping2)
        Me.XtraTabPage3.Controls.Add(Me.txtHousekeeping2)
        Me.XtraTabPage3.Controls.Add(Me.lblHousekeeping1)
        Me.XtraTabPage3.Controls.Add(Me.txtHousekeeping1)
        Me.XtraTabPage3.Controls.Add(Me.txtHousekeeping)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(364, 214)
        Me.XtraTabPage3.Text = "Housekeeping"
        '
        'txtHousekeeping5Text
        '
        Me.txtHousekeeping5Text.Location = New System.Drawing.Point(201, 123)
        Me.txtHousekeeping5Text.Name = "txtHousekeeping5Text"
        Me.txtHousekeeping5Text.Properties.MaxLength = 255
        Me.txtHousekeeping5Text.Size = New System.Drawing.Size(160, 20)
        Me.txtHousekeeping5Text.TabIndex = 40
        '
        'txtHousekeeping4Text
        '
        Me.txtHousekeeping4Text.Location = New System.Drawing.Point(201, 97)
        Me.txtHousekeeping4Text.Name = "txtHousekeeping4Text"
        Me.txtHousekeeping4Text.Properties.MaxLength = 255
        Me.txtHousekeeping4Text.Size = New System.Drawing.Size(160, 20)
        Me.txtHousekeeping4Text.TabIndex = 39
        '
        'txtHousekeeping3Text
        '
        Me.txtHousekeeping3Text.Location = New System.Drawing.Point(201, 71)
        Me.txtHousekeeping3Text.Name = "txtHousekeeping3Text"
        Me.txtHousekeeping3Text.Properties.MaxLength = 255
        Me.txtHousekeeping3Text.Size = New System.Drawing.Size(160, 20)
        Me.txtHousekeeping3Text.TabIndex = 38
        '
        'txtHousekeeping2Text
        '
        Me.txtHousekeeping2Text.Location = New System.Drawing.Point(201, 46)
        Me.txtHousekeeping2Text.Name = "txtHousekeeping2Text"
        Me.txtHousekeeping2Text.Properties.MaxLength = 255
        Me.txtHousekeeping2Text.Size = New System.Drawing.Size(160, 20)
        Me.txtHousekeeping2Text.TabIndex = 37
        '
        'lblHousekeeping5
        '
        Me.lblHousekeeping5.Location = New System.Drawing.Point(13, 126)
        Me.lblHousekeeping5.Name = "lblHousekeeping5"
        Me.lblHousekeeping5.Size = New System.Drawing.Size(80, 13)
        Me.lblHousekeeping5.TabIndex = 36
        Me.lblHousekeeping5.Text = "Housekeeping 5:"
        '
        'txtHousekeeping5
        '
        Me.txtHousekeeping5.Location = New System.Drawing.Point(132, 123)
        Me.txtHousekeeping5.Name = "txtHousekeeping5"
        Me.txtHousekeeping5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtHousekeeping5.Properties.Mask.EditMask = "n2"
        Me.txtHousekeeping5.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtHousekeeping5.Size = New System.Drawing.Size(63, 20)
        Me.txtHousekeeping5.TabIndex = 35
        '
        'lblHousekeeping4
        '
        Me.lblHousekeeping4.Location = New System.Drawing.Point(13, 100)
        Me.lblHousekeeping4.Name = "lblHousekeeping4"
        Me.lblHousekeeping4.Size = New System.Drawing.Size(80, 13)
        Me.lblHousekeeping4.TabIndex = 34
        Me.lblHousekeeping4.Text = "Housekeeping 4:"
        '
        'txtHousekeeping4
        '
        Me.txtHousekeeping4.Location = New System.Drawing.Point(132, 97)
        Me.txtHousekeeping4.Name = "txtHousekeeping4"
        Me.txtHousekeeping4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtHousekeeping4.Properties.Mask.EditMask = "n2"
        Me.txtHousekeeping4.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtHousekeeping4.Size = New System.Drawing.Size(63, 20)
        Me.txtHousekeeping4.TabIndex = 33
        '
        'lblHousekeeping3
        '
        Me.lblHousekeeping3.Location = New System.Drawing.Point(13, 74)
        Me.lblHousekeeping3.Name = "lblHousekeeping3"
        Me.lblHousekeeping3.Size = New System.Drawing.Size(80, 13)
        Me.lblHousekeeping3.TabIndex = 32
        Me.lblHousekeeping3.Text = "Housekeeping 3:"
        '
        'txtHousekeeping3
        '
        Me.txtHousekeeping3.Location = New System.Drawing.Point(132, 71)
        Me.txtHousekeeping3.Name = "txtHousekeeping3"
        Me.txtHousekeeping3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtHousekeeping3.Properties.Mask.EditMask = "n2"
        Me.txtHousekeeping3.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtHousekeeping3.Size = New System.Drawing.Size(63, 20)
        Me.txtHousekeeping3.TabIndex = 31
        '
        'lblHousekeeping2
        '
        Me.lblHousekeeping2.Location = New System.Drawing.Point(13, 48)
        Me.lblHousekeeping2.Name = "lblHousekeeping2"
        Me.lblHousekeeping2.Size = New System.Drawing.Size(80, 13)
        Me.lblHousekeeping2.TabIndex = 30
        Me.lblHousekeeping2.Text = "Housekeeping 2:"
        '
        'txtHousekeeping2
        '
        Me.txtHousekeeping2.Location = New System.Drawing.Point(132, 45)
        Me.txtHousekeeping2.Name = "txtHousekeeping2"
        Me.txtHousekeeping2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtHousekeeping2.Properties.Mask.EditMask = "n2"
        Me.txtHousekeeping2.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtHousekeeping2.Size = New System.Drawing.Size(63, 20)
        Me.txtHousekeeping2.TabIndex = 29
        '
        'lblHousekeeping1
        '
        Me.lblHousekeeping1.Location = New System.Drawing.Point(13, 23)
        Me.lblHousekeeping1.Name = "lblHousekeeping1"
        Me.lblHousekeeping1.Size = New System.Drawing.Size(80, 13)
        Me.lblHousekeeping1.TabIndex = 28
        Me.lblHousekeeping1.Text = "Housekeeping 1:"
        '
        'txtHousekeeping1
        '
        Me.txtHousekeeping1.Location = New System.Drawing.Point(132, 20)
        Me.txtHousekeeping1.Name = "txtHousekeeping1"
        Me.txtHousekeeping1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtHousekeeping1.Properties.Mask.EditMask = "n2"
        Me.txtHousekeeping1.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtHousekeeping1.Size = New System.Drawing.Size(63, 20)
        Me.txtHousekeeping1.TabIndex = 27
        '
        'txtHousekeeping
        '
        Me.txtHousekeeping.Location = New System.Drawing.Point(201, 20)
        Me.txtHousekeeping.Name = "txtHousekeeping"
        Me.txtHousekeeping.Properties.MaxLength = 255
        Me.txtHousekeeping.Size = New System.Drawing.Size(160, 20)
        Me.txtHousekeeping.TabIndex = 1
        '
        'grpVrijeVelden
        '
        Me.grpVrijeVelden.Controls.Add(Me.txtVrijveld5)
        Me.grpVrijeVelden.Controls.Add(Me.txtVrijveld4)
        Me.grpVrijeVelden.Controls.Add(Me.txtVrijveld3)
        Me.grpVrijeVelden.Controls.Add(Me.txtVrijveld2)
        Me.grpVrijeVelden.Controls.Add(Me.txtVrijveld1)
        Me.grpVrijeVelden.Location = New System.Drawing.Point(728, 5)
        Me.grpVrijeVelden.Name = "grpVrijeVelden"
        Me.grpVrijeVelden.Size = New System.Drawing.Size(153, 148)
        Me.grpVrijeVelden.TabIndex = 14
        Me.grpVrijeVelden.Text = "Vrije velden"
        Me.grpVrijeVelden.ToolTipController = Me.DefaultToolTipController1.DefaultController
        '
        'txtVrijveld5
        '
        Me.txtVrijveld5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVrijveld5.Location = New System.Drawing.Point(5, 122)
        Me.txtVrijveld5.Name = "txtVrijveld5"
        Me.txtVrijveld5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtVrijveld5.Properties.MaxLength = 255
        Me.txtVrijveld5.Size = New System.Drawing.Size(141, 20)
        Me.txtVrijveld5.TabIndex = 26
        '
        'txtVrijveld4
        '
        Me.txtVrijveld4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVrijveld4.Location = New System.Drawing.Point(5, 97)
        Me.txtVrijveld4.Name = "txtVrijveld4"
        Me.txtVrijveld4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtVrijveld4.Properties.MaxLength = 255
        Me.txtVrijveld4.Size = New System.Drawing.Size(141, 20)
        Me.txtVrijveld4.TabIndex = 25
        '
        'txtVrijveld3
        '
        Me.txtVrijveld3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVrijveld3.Location = New System.Drawing.Point(5, 72)
        Me.txtVrijveld3.Name = "txtVrijveld3"
        Me.txtVrijveld3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtVrijveld3.Properties.MaxLength = 255
        Me.txtVrijveld3.Size = New System.Drawing.Size(141, 20)
        Me.txtVrijveld3.TabIndex = 24
        '
        'txtVrijveld2
        '
        Me.txtVrijveld2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVrijveld2.Location = New System.Drawing.Point(5, 48)
        Me.txtVrijveld2.Name = "txtVrijveld2"
        Me.txtVrijveld2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtVrijveld2.Properties.MaxLength = 255
        Me.txtVrijveld2.Size = New System.Drawing.Size(141, 20)
        Me.txtVrijveld2.TabIndex = 23
        '
        'txtVrijveld1
        '
        Me.txtVrijveld1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVrijveld1.Location = New System.Drawing.Point(5, 24)
        Me.txtVrijveld1.Name = "txtVrijveld1"
        Me.txtVrijveld1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtVrijveld1.Properties.MaxLength = 255
        Me.txtVrijveld1.Size = New System.Drawing.Size(141, 20)
        Me.txtVrijveld1.TabIndex = 22
        '
        'gpStatus
        '
        Me.gpStatus.Controls.Add(Me.LabelControl5)
        Me.gpStatus.Controls.Add(Me.txtVervalOptie)
        Me.gpStatus.Controls.Add(Me.CashRegisterTicketsToNewInvoiceCheckBox)
        Me.gpStatus.Controls.Add(Me.CashRegisterSplitTicketsPerTravelerCheckBox)
        Me.gpStatus.Controls.Add(Me.lblExternNr)
        Me.gpStatus.Controls.Add(Me.txtExtResNr)
        Me.gpStatus.Controls.Add(Me.cmbBron)
        Me.gpStatus.Controls.Add(Me.lblBron)
        Me.gpStatus.Controls.Add(Me.LabelControl10)
        Me.gpStatus.Controls.Add(Me.lblLabel)
        Me.gpStatus.Controls.Add(Me.lblAnnulering)
        Me.gpStatus.Controls.Add(Me.lblLabelTekst)
        Me.gpStatus.Controls.Add(Me.txtDatumAnnulering)
        Me.gpStatus.Controls.Add(Me.lblDatumBevestiging)
        Me.gpStatus.Controls.Add(Me.txtDatumBevesting)
        Me.gpStatus.Controls.Add(Me.lblReserveringdatum)
        Me.gpStatus.Controls.Add(Me.txtDatum)
        Me.gpStatus.Controls.Add(Me.lblVervaldatum)
        Me.gpStatus.Controls.Add(Me.lblFactuurDatum)
        Me.gpStatus.Controls.Add(Me.LabelControl4)
        Me.gpStatus.Controls.Add(Me.lblFactuurnummer)
        Me.gpStatus.Controls.Add(Me.txtReserveringnummer)
        Me.gpStatus.Controls.Add(Me.txtFactuurnummer)
        Me.gpStatus.Controls.Add(Me.cmbFactuurDatum)
        Me.gpStatus.Controls.Add(Me.cmbVervaldatum)
        Me.gpStatus.Controls.Add(Me.txtKleur)
        Me.gpStatus.Controls.Add(Me.txtVlag)
        Me.gpStatus.Controls.Add(Me.txtGevondenVia)
        Me.gpStatus.Controls.Add(Me.txtEigenKenmerk)
        Me.gpStatus.Location = New System.Drawing.Point(356, 5)
        Me.gpStatus.Name = "gpStatus"
        Me.gpStatus.Size = New System.Drawing.Size(367, 239)
        Me.gpStatus.TabIndex = 7
        Me.gpStatus.Text = "Huidige status - Geannuleerd"
        Me.gpStatus.ToolTipController = Me.DefaultToolTipController1.DefaultController
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(207, 109)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl5.TabIndex = 42
        Me.LabelControl5.Text = "Verval optie:"
        '
        'txtVervalOptie
        '
        Me.txtVervalOptie.EditValue = Nothing
        Me.txtVervalOptie.Location = New System.Drawing.Point(274, 106)
        Me.txtVervalOptie.Name = "txtVervalOptie"
        Me.txtVervalOptie.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtVervalOptie.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtVervalOptie.Size = New System.Drawing.Size(85, 20)
        Me.txtVervalOptie.TabIndex = 41
        Me.txtVervalOptie.TabStop = False
        '
        'CashRegisterTicketsToNewInvoiceCheckBox
        '
        Me.CashRegisterTicketsToNewInvoiceCheckBox.Location = New System.Drawing.Point(186, 215)
        Me.CashRegisterTicketsToNewInvoiceCheckBox.Name = "CashRegisterTicketsToNewInvoiceCheckBox"
        Me.CashRegisterTicketsToNewInvoiceCheckBox.Properties.Caption = "Bonnen naar aparte factuur"
        Me.CashRegisterTicketsToNewInvoiceCheckBox.Size = New System.Drawing.Size(166, 20)
        Me.CashRegisterTicketsToNewInvoiceCheckBox.TabIndex = 40
        '
        'CashRegisterSplitTicketsPerTravelerCheckBox
        '
        Me.CashRegisterSplitTicketsPerTravelerCheckBox.Location = New System.Drawing.Point(6, 215)
        Me.CashRegisterSplitTicketsPerTravelerCheckBox.Name = "CashRegisterSplitTicketsPerTravelerCheckBox"
        Me.CashRegisterSplitTicketsPerTravelerCheckBox.Properties.Caption = "Bonnen splitsen per reiziger"
        Me.CashRegisterSplitTicketsPerTravelerCheckBox.Size = New System.Drawing.Size(174, 20)
        Me.CashRegisterSplitTicketsPerTravelerCheckBox.TabIndex = 39
        '
        'lblExternNr
        '
        Me.lblExternNr.Location = New System.Drawing.Point(218, 188)
        Me.lblExternNr.Name = "lblExternNr"
        Me.lblExternNr.Size = New System.Drawing.Size(49, 13)
        Me.lblExternNr.TabIndex = 29
        Me.lblExternNr.Text = "Extern nr:"
        '
        'txtExtResNr
        '
        Me.txtExtResNr.Location = New System.Drawing.Point(273, 185)
        Me.txtExtResNr.Name = "txtExtResNr"
        Me.txtExtResNr.Properties.MaxLength = 50
        Me.txtExtResNr.Size = New System.Drawing.Size(84, 20)
        Me.txtExtResNr.TabIndex = 28
        '
        'cmbBron
        '
        Me.cmbBron.Location = New System.Drawing.Point(103, 184)
        Me.cmbBron.Name = "cmbBron"
        Me.cmbBron.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbBron.Properties.MaxLength = 50
        Me.cmbBron.Size = New System.Drawing.Size(110, 20)
        Me.cmbBron.TabIndex = 27
        '
        'lblBron
        '
        Me.lblBron.Location = New System.Drawing.Point(6, 187)
        Me.lblBron.Name = "lblBron"
        Me.lblBron.Size = New System.Drawing.Size(26, 13)
        Me.lblBron.TabIndex = 26
        Me.lblBron.Text = "Bron:"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(6, 135)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(70, 13)
        Me.LabelControl10.TabIndex = 20
        Me.LabelControl10.Text = "Gevonden via:"
        '
        'lblLabel
        '
        Me.lblLabel.Location = New System.Drawing.Point(219, 161)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(29, 13)
        Me.lblLabel.TabIndex = 25
        Me.lblLabel.Text = "Label:"
        '
        'lblAnnulering
        '
        Me.lblAnnulering.Location = New System.Drawing.Point(216, 57)
        Me.lblAnnulering.Name = "lblAnnulering"
        Me.lblAnnulering.Size = New System.Drawing.Size(51, 13)
        Me.lblAnnulering.TabIndex = 18
        Me.lblAnnulering.Text = "Annulering"
        '
        'lblLabelTekst
        '
        Me.lblLabelTekst.Location = New System.Drawing.Point(6, 161)
        Me.lblLabelTekst.Name = "lblLabelTekst"
        Me.lblLabelTekst.Size = New System.Drawing.Size(56, 13)
        Me.lblLabelTekst.TabIndex = 22
        Me.lblLabelTekst.Text = "Label tekst:"
        '
        'txtDatumAnnulering
        '
        Me.txtDatumAnnulering.EditValue = Nothing
        Me.txtDatumAnnulering.Location = New System.Drawing.Point(273, 54)
        Me.txtDatumAnnulering.Name = "txtDatumAnnulering"
        Me.txtDatumAnnulering.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtDatumAnnulering.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtDatumAnnulering.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtDatumAnnulering.Size = New System.Drawing.Size(85, 20)
        Me.txtDatumAnnulering.TabIndex = 17
        Me.txtDatumAnnulering.TabStop = False
        '
        'lblDatumBevestiging
        '
        Me.lblDatumBevestiging.Location = New System.Drawing.Point(209, 31)
        Me.lblDatumBevestiging.Name = "lblDatumBevestiging"
        Me.lblDatumBevestiging.Size = New System.Drawing.Size(59, 13)
        Me.lblDatumBevestiging.TabIndex = 16
        Me.lblDatumBevestiging.Text = "Bevestiging:"
        '
        'txtDatumBevesting
        '
        Me.txtDatumBevesting.EditValue = Nothing
        Me.txtDatumBevesting.Location = New System.Drawing.Point(274, 28)
        Me.txtDatumBevesting.Name = "txtDatumBevesting"
        Me.txtDatumBevesting.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtDatumBevesting.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtDatumBevesting.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtDatumBevesting.Size = New System.Drawing.Size(85, 20)
        Me.txtDatumBevesting.TabIndex = 15
        Me.txtDatumBevesting.TabStop = False
        '
        'lblReserveringdatum
        '
        Me.lblReserveringdatum.Location = New System.Drawing.Point(6, 31)
        Me.lblReserveringdatum.Name = "lblReserveringdatum"
        Me.lblReserveringdatum.Size = New System.Drawing.Size(35, 13)
        Me.lblReserveringdatum.TabIndex = 14
        Me.lblReserveringdatum.Text = "Datum:"
        '
        'txtDatum
        '
        Me.txtDatum.EditValue = Nothing
        Me.txtDatum.Location = New System.Drawing.Point(103, 28)
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtDatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtDatum.Size = New System.Drawing.Size(100, 20)
        Me.txtDatum.TabIndex = 13
        Me.txtDatum.TabStop = False
        '
        'lblVervaldatum
        '
        Me.lblVervaldatum.Location = New System.Drawing.Point(204, 83)
        Me.lblVervaldatum.Name = "lblVervaldatum"
        Me.lblVervaldatum.Size = New System.Drawing.Size(64, 13)
        Me.lblVervaldatum.TabIndex = 12
        Me.lblVervaldatum.Text = "Vervaldatum:"
        '
        'lblFactuurDatum
        '
        Me.lblFactuurDatum.Location = New System.Drawing.Point(6, 83)
        Me.lblFactuurDatum.Name = "lblFactuurDatum"
        Me.lblFactuurDatum.Size = New System.Drawing.Size(71, 13)
        Me.lblFactuurDatum.TabIndex = 11
        Me.lblFactuurDatum.Text = "Factuurdatum:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(6, 57)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl4.TabIndex = 7
        Me.LabelControl4.Text = "Nummer:"
        '
        'lblFactuurnummer
        '
        Me.lblFactuurnummer.Location = New System.Drawing.Point(6, 109)
        Me.lblFactuurnummer.Name = "lblFactuurnummer"
        Me.lblFactuurnummer.Size = New System.Drawing.Size(79, 13)
        Me.lblFactuurnummer.TabIndex = 8
        Me.lblFactuurnummer.Text = "Factuurnummer:"
        '
        'txtReserveringnummer
        '
        Me.txtReserveringnummer.Enabled = False
        Me.txtReserveringnummer.Location = New System.Drawing.Point(103, 54)
        Me.txtReserveringnummer.Name = "txtReserveringnummer"
        Me.txtReserveringnummer.Properties.Mask.EditMask = "f0"
        Me.txtReserveringnummer.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtReserveringnummer.Size = New System.Drawing.Size(76, 20)
        Me.txtReserveringnummer.TabIndex = 6
        '
        'txtFactuurnummer
        '
        Me.txtFactuurnummer.Enabled = False
        Me.txtFactuurnummer.Location = New System.Drawing.Point(103, 106)
        Me.txtFactuurnummer.Name = "txtFactuurnummer"
        Me.txtFactuurnummer.Properties.ReadOnly = True
        Me.txtFactuurnummer.Size = New System.Drawing.Size(76, 20)
        Me.txtFactuurnummer.TabIndex = 7
        '
        'cmbFactuurDatum
        '
        Me.cmbFactuurDatum.EditValue = Nothing
        Me.cmbFactuurDatum.Location = New System.Drawing.Point(103, 80)
        Me.cmbFactuurDatum.Name = "cmbFactuurDatum"
        Me.cmbFactuurDatum.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbFactuurDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbFactuurDatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cmbFactuurDatum.Size = New System.Drawing.Size(95, 20)
        Me.cmbFactuurDatum.TabIndex = 9
        Me.cmbFactuurDatum.TabStop = False
        '
        'cmbVervaldatum
        '
        Me.cmbVervaldatum.EditValue = Nothing
        Me.cmbVervaldatum.Location = New System.Drawing.Point(273, 80)
        Me.cmbVervaldatum.Name = "cmbVervaldatum"
        Me.cmbVervaldatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbVervaldatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cmbVervaldatum.Size = New System.Drawing.Size(85, 20)
        Me.cmbVervaldatum.TabIndex = 10
        Me.cmbVervaldatum.TabStop = False
        '
        'txtKleur
        '
        Me.txtKleur.EditValue = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKleur.Location = New System.Drawing.Point(309, 158)
        Me.txtKleur.Name = "txtKleur"
        Me.txtKleur.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtKleur.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtKleur.Properties.StoreColorAsInteger = True
        Me.txtKleur.Size = New System.Drawing.Size(47, 20)
        Me.txtKleur.TabIndex = 23
        '
        'txtVlag
        '
        Me.txtVlag.Location = New System.Drawing.Point(264, 158)
        Me.txtVlag.Name = "txtVlag"
        Me.txtVlag.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtVlag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtVlag.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "0", 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "1", 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "2", 2), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "3", 3), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "4", 4), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "5", 5), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "6", 6), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "7", 7), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", "8", 8), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1)})
        Me.txtVlag.Properties.PopupSizeable = True
        Me.txtVlag.Properties.SmallImages = Me.ImageCollection1
        Me.txtVlag.Size = New System.Drawing.Size(41, 20)
        Me.txtVlag.TabIndex = 24
        '
        'txtGevondenVia
        '
        Me.txtGevondenVia.Location = New System.Drawing.Point(103, 132)
        Me.txtGevondenVia.Name = "txtGevondenVia"
        Me.txtGevondenVia.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtGevondenVia.Properties.ImmediatePopup = True
        Me.txtGevondenVia.Properties.MaxLength = 255
        Me.txtGevondenVia.Size = New System.Drawing.Size(256, 20)
        Me.txtGevondenVia.TabIndex = 19
        '
        'txtEigenKenmerk
        '
        Me.txtEigenKenmerk.Location = New System.Drawing.Point(103, 158)
        Me.txtEigenKenmerk.Name = "txtEigenKenmerk"
        Me.txtEigenKenmerk.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtEigenKenmerk.Properties.MaxLength = 50
        Me.txtEigenKenmerk.Size = New System.Drawing.Size(110, 20)
        Me.txtEigenKenmerk.TabIndex = 21
        '
        'gpReservering
        '
        Me.gpReservering.Controls.Add(Me.lblReisgezelschap)
        Me.gpReservering.Controls.Add(Me.lblPersonen)
        Me.gpReservering.Controls.Add(Me.lblHuisdieren)
        Me.gpReservering.Controls.Add(Me.lblArrangement)
        Me.gpReservering.Controls.Add(Me.cmbTouroperator)
        Me.gpReservering.Controls.Add(Me.txtHuisdier)
        Me.gpReservering.Controls.Add(Me.lblTouroperator)
        Me.gpReservering.Controls.Add(Me.chkFactuurNaar)
        Me.gpReservering.Controls.Add(Me.edtFactuurNaar)
        Me.gpReservering.Controls.Add(Me.cmbKlant)
        Me.gpReservering.Controls.Add(Me.LabelControl3)
        Me.gpReservering.Controls.Add(Me.cmbVertrekdatum)
        Me.gpReservering.Controls.Add(Me.cmbAankomstdatum)
        Me.gpReservering.Controls.Add(Me.LabelControl2)
        Me.gpReservering.Controls.Add(Me.LabelControl1)
        Me.gpReservering.Controls.Add(Me.ArrangementenCombo)
        Me.gpReservering.Controls.Add(Me.txtSamenstelling)
        Me.gpReservering.Location = New System.Drawing.Point(5, 5)
        Me.gpReservering.Name = "gpReservering"
        Me.gpReservering.Size = New System.Drawing.Size(345, 239)
        Me.gpReservering.TabIndex = 6
        Me.gpReservering.Text = "Reservering"
        Me.gpReservering.ToolTipController = Me.DefaultToolTipController1.DefaultController
        '
        'lblReisgezelschap
        '
        Me.lblReisgezelschap.Appearance.Options.UseTextOptions = True
        Me.lblReisgezelschap.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblReisgezelschap.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblReisgezelschap.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblReisgezelschap.Location = New System.Drawing.Point(8, 158)
        Me.lblReisgezelschap.Name = "lblReisgezelschap"
        Me.lblReisgezelschap.Size = New System.Drawing.Size(329, 26)
        Me.lblReisgezelschap.TabIndex = 45
        '
        'lblPersonen
        '
        Me.lblPersonen.Location = New System.Drawing.Point(8, 139)
        Me.lblPersonen.Name = "lblPersonen"
        Me.lblPersonen.Size = New System.Drawing.Size(73, 13)
        Me.lblPersonen.TabIndex = 44
        Me.lblPersonen.Text = "Reisgezelschap"
        '
        'lblHuisdieren
        '
        Me.lblHuisdieren.Location = New System.Drawing.Point(225, 113)
        Me.lblHuisdieren.Name = "lblHuisdieren"
        Me.lblHuisdieren.Size = New System.Drawing.Size(54, 13)
        Me.lblHuisdieren.TabIndex = 38
        Me.lblHuisdieren.Text = "Huisdieren:"
        '
        'lblArrangement
        '
        Me.lblArrangement.Location = New System.Drawing.Point(8, 218)
        Me.lblArrangement.Name = "lblArrangement"
        Me.lblArrangement.Size = New System.Drawing.Size(67, 13)
        Me.lblArrangement.TabIndex = 39
        Me.lblArrangement.Text = "Arrangement:"
        '
        'cmbTouroperator
        '
        Me.cmbTouroperator.EditValue = ""
        Me.cmbTouroperator.Location = New System.Drawing.Point(98, 187)
        Me.cmbTouroperator.Name = "cmbTouroperator"
        EditorButtonImageOptions3.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.cmbTouroperator.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, True, True, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.cmbTouroperator.Properties.NullText = ""
        Me.cmbTouroperator.Properties.PopupView = Me.GridView3
        Me.cmbTouroperator.Size = New System.Drawing.Size(239, 20)
        Me.cmbTouroperator.TabIndex = 34
        '
        'GridView3
        '
        Me.GridView3.ColumnPanelRowHeight = 0
        Me.GridView3.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView3.FooterPanelHeight = 0
        Me.GridView3.GroupRowHeight = 0
        Me.GridView3.LevelIndent = 0
        Me.GridView3.Name = "GridView3"
        Me.GridView3.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView3.OptionsView.ShowGroupPanel = False
        Me.GridView3.PreviewIndent = 0
        Me.GridView3.RowHeight = 0
        Me.GridView3.ViewCaptionHeight = 0
        '
        'txtHuisdier
        '
        Me.txtHuisdier.Location = New System.Drawing.Point(285, 110)
        Me.txtHuisdier.Name = "txtHuisdier"
        Me.txtHuisdier.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtHuisdier.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtHuisdier.Properties.MaskSettings.Set("mask", "f0")
        Me.txtHuisdier.Size = New System.Drawing.Size(52, 20)
        Me.txtHuisdier.TabIndex = 5
        '
        'lblTouroperator
        '
        Me.lblTouroperator.Location = New System.Drawing.Point(8, 191)
        Me.lblTouroperator.Name = "lblTouroperator"
        Me.lblTouroperator.Size = New System.Drawing.Size(68, 13)
        Me.lblTouroperator.TabIndex = 33
        Me.lblTouroperator.Text = "Touroperator:"
        '
        'chkFactuurNaar
        '
        Me.chkFactuurNaar.Location = New System.Drawing.Point(6, 58)
        Me.chkFactuurNaar.Name = "chkFactuurNaar"
        Me.chkFactuurNaar.Properties.Caption = "Factuur naar:"
        Me.chkFactuurNaar.Size = New System.Drawing.Size(86, 20)
        Me.chkFactuurNaar.TabIndex = 28
        '
        'edtFactuurNaar
        '
        Me.edtFactuurNaar.EditValue = ""
        Me.edtFactuurNaar.Enabled = False
        Me.edtFactuurNaar.Location = New System.Drawing.Point(98, 56)
        Me.edtFactuurNaar.Name = "edtFactuurNaar"
        Me.edtFactuurNaar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, True, True, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.edtFactuurNaar.Properties.NullText = ""
        Me.edtFactuurNaar.Properties.PopupView = Me.GridView2
        Me.edtFactuurNaar.Size = New System.Drawing.Size(239, 20)
        Me.edtFactuurNaar.TabIndex = 27
        '
        'GridView2
        '
        Me.GridView2.ColumnPanelRowHeight = 0
        Me.GridView2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView2.FooterPanelHeight = 0
        Me.GridView2.GroupRowHeight = 0
        Me.GridView2.LevelIndent = 0
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        Me.GridView2.PreviewIndent = 0
        Me.GridView2.RowHeight = 0
        Me.GridView2.ViewCaptionHeight = 0
        '
        'cmbKlant
        '
        Me.cmbKlant.EditValue = ""
        Me.cmbKlant.Location = New System.Drawing.Point(98, 28)
        Me.cmbKlant.Name = "cmbKlant"
        Me.cmbKlant.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, True, True, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.cmbKlant.Properties.NullText = ""
        Me.cmbKlant.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.cmbKlant.Properties.UseCtrlScroll = True
        Me.cmbKlant.Size = New System.Drawing.Size(239, 20)
        Me.cmbKlant.TabIndex = 10
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.ColumnPanelRowHeight = 0
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.FooterPanelHeight = 0
        Me.SearchLookUpEdit1View.GroupRowHeight = 0
        Me.SearchLookUpEdit1View.LevelIndent = 0
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        Me.SearchLookUpEdit1View.PreviewIndent = 0
        Me.SearchLookUpEdit1View.RowHeight = 0
        Me.SearchLookUpEdit1View.ViewCaptionHeight = 0
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(8, 113)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(69, 13)
        Me.LabelControl3.TabIndex = 5
        Me.LabelControl3.Text = "Vertrekdatum:"
        '
        'cmbVertrekdatum
        '
        Me.cmbVertrekdatum.EditValue = Nothing
        Me.cmbVertrekdatum.Location = New System.Drawing.Point(98, 110)
        Me.cmbVertrekdatum.Name = "cmbVertrekdatum"
        Me.cmbVertrekdatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbVertrekdatum.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbVertrekdatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cmbVertrekdatum.Properties.DisplayFormat.FormatString = "g"
        Me.cmbVertrekdatum.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cmbVertrekdatum.Properties.EditFormat.FormatString = "g"
        Me.cmbVertrekdatum.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cmbVertrekdatum.Properties.MaskSettings.Set("mask", "g")
        Me.cmbVertrekdatum.Size = New System.Drawing.Size(121, 20)
        Me.cmbVertrekdatum.TabIndex = 4
        '
        'cmbAankomstdatum
        '
        Me.cmbAankomstdatum.EditValue = Nothing
        Me.cmbAankomstdatum.Location = New System.Drawing.Point(98, 84)
        Me.cmbAankomstdatum.Name = "cmbAankomstdatum"
        Me.cmbAankomstdatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbAankomstdatum.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbAankomstdatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cmbAankomstdatum.Properties.DisplayFormat.FormatString = "g"
        Me.cmbAankomstdatum.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cmbAankomstdatum.Properties.EditFormat.FormatString = "g"
        Me.cmbAankomstdatum.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cmbAankomstdatum.Properties.MaskSettings.Set("mask", "g")
        Me.cmbAankomstdatum.Size = New System.Drawing.Size(121, 20)
        Me.cmbAankomstdatum.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(8, 87)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Aankomstdatum:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(8, 31)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Klant"
        '
        'ArrangementenCombo
        '
        Me.ArrangementenCombo.EditValue = ""
        Me.ArrangementenCombo.Location = New System.Drawing.Point(98, 214)
        Me.ArrangementenCombo.Name = "ArrangementenCombo"
        Me.ArrangementenCombo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, True, True, EditorButtonImageOptions6, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject21, SerializableAppearanceObject22, SerializableAppearanceObject23, SerializableAppearanceObject24, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.ArrangementenCombo.Size = New System.Drawing.Size(239, 20)
        Me.ArrangementenCombo.TabIndex = 40
        '
        'txtSamenstelling
        '
        Me.txtSamenstelling.Location = New System.Drawing.Point(98, 136)
        Me.txtSamenstelling.Name = "txtSamenstelling"
        Me.txtSamenstelling.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSamenstelling.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.txtSamenstelling.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtSamenstelling.Properties.MaskSettings.Set("mask", "f0")
        Me.txtSamenstelling.Size = New System.Drawing.Size(239, 20)
        Me.txtSamenstelling.TabIndex = 43
        '
        'DockPanel2
        '
        Me.DockPanel2.Controls.Add(Me.DockPanel2_Container)
        Me.DockPanel2.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.DockPanel2.ID = New System.Guid("db069116-ff67-4709-882e-fbf598a6321a")
        Me.DockPanel2.Location = New System.Drawing.Point(1185, 0)
        Me.DockPanel2.Name = "DockPanel2"
        Me.DockPanel2.Options.ShowCloseButton = False
        Me.DockPanel2.OriginalSize = New System.Drawing.Size(300, 200)
        Me.DockPanel2.Size = New System.Drawing.Size(300, 776)
        Me.DockPanel2.Text = "Chat"
        '
        'DockManager1
        '
        Me.DockManager1.Form = Me
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanel2, Me.DockPanel1})
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.StandaloneBarDockControl", "DevExpress.XtraBars.BarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane", "DevExpress.XtraBars.TabFormControl"})
        '
        'DockPanel1
        '
        Me.DockPanel1.Controls.Add(Me.DockPanel1_Container)
        Me.DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom
        Me.DockPanel1.ID = New System.Guid("5f944d92-ed74-44b3-a991-ee7edb53a351")
        Me.DockPanel1.Location = New System.Drawing.Point(0, 566)
        Me.DockPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Options.AllowDockAsTabbedDocument = False
        Me.DockPanel1.Options.AllowDockFill = False
        Me.DockPanel1.Options.AllowDockLeft = False
        Me.DockPanel1.Options.AllowDockRight = False
        Me.DockPanel1.Options.AllowDockTop = False
        Me.DockPanel1.Options.AllowFloating = False
        Me.DockPanel1.Options.FloatOnDblClick = False
        Me.DockPanel1.Options.ResizeDirection = DevExpress.XtraBars.Docking.Helpers.ResizeDirection.None
        Me.DockPanel1.Options.ShowAutoHideButton = False
        Me.DockPanel1.Options.ShowCloseButton = False
        Me.DockPanel1.Options.ShowMaximizeButton = False
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(200, 210)
        Me.DockPanel1.Size = New System.Drawing.Size(1185, 210)
        '
        'usrReserveringEditor
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me, DevExpress.Utils.DefaultBoolean.[Default])
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UltraPanel1)
        Me.Controls.Add(Me.DockPanel2)
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "usrReserveringEditor"
        Me.Size = New System.Drawing.Size(1485, 776)
        CType(Me.GridViewSubregels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlReserveringRegels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewReserveringRegels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraPanel1.ResumeLayout(False)
        CType(Me.GridControlInformational, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewInformational, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlPersons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPersons.ResumeLayout(False)
        Me.pnlPersons.PerformLayout()
        CType(Me.txtAantalpersonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJongeren.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKindAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBabyAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeniorAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpBijNood, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBijNood.ResumeLayout(False)
        CType(Me.txtNoodNummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoodNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabBetalingen.ResumeLayout(False)
        Me.tabBetalingen.PerformLayout()
        CType(Me.txtPayOnArrival.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBetaaldatumsOpSlot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbRestbetalingBedrag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAanbetalingBedrag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlBetalingen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewBetalingen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAanbetaling.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAanbetaling.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBetaald.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBetalenVoor.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBetalenVoor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeBetalen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReizigers.ResumeLayout(False)
        CType(Me.gridReizigers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBijlagen.ResumeLayout(False)
        Me.tabPageFacturen.ResumeLayout(False)
        CType(Me.gridHistorie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewHistorie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.toggleAudit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlAudit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GarrofenAuditViewBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemsView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SvgImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPrijsBepaling.ResumeLayout(False)
        CType(Me.txtPrijs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage1.ResumeLayout(False)
        CType(Me.chkTaken, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage4.ResumeLayout(False)
        CType(Me.GridControlOnlinePayments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewOnlinePayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabKeyplan.ResumeLayout(False)
        CType(Me.GridControlKeplanTaken, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewKeyplanTaken, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gpTotalen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpTotalen.ResumeLayout(False)
        Me.gpTotalen.PerformLayout()
        CType(Me.txtTouroperatorProvisieBedrag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTouroperatorProvisiePercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvisieBedr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvisiePerc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotaalBtwOverig.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotaalBtwLaag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotaalInclBtw.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotaalExBtw.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotaalBtwHoog.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.tabMemo.ResumeLayout(False)
        Me.tabMemoIntern.ResumeLayout(False)
        Me.tabDetails.ResumeLayout(False)
        Me.tabDetails.PerformLayout()
        Me.tabExtra.ResumeLayout(False)
        Me.tabExtra.PerformLayout()
        CType(Me.cmbAangebrachtDoor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        Me.XtraTabPage3.PerformLayout()
        CType(Me.txtHousekeeping5Text.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHousekeeping4Text.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHousekeeping3Text.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHousekeeping2Text.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHousekeeping5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHousekeeping4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHousekeeping3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHousekeeping2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHousekeeping1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHousekeeping.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpVrijeVelden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVrijeVelden.ResumeLayout(False)
        CType(Me.txtVrijveld5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gpStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpStatus.ResumeLayout(False)
        Me.gpStatus.PerformLayout()
        CType(Me.txtVervalOptie.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVervalOptie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CashRegisterTicketsToNewInvoiceCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CashRegisterSplitTicketsPerTravelerCheckBox.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExtResNr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBron.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDatumAnnulering.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDatumAnnulering.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDatumBevesting.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDatumBevesting.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReserveringnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFactuurnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFactuurDatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFactuurDatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVervaldatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVervaldatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKleur.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVlag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGevondenVia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEigenKenmerk.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gpReservering, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpReservering.ResumeLayout(False)
        Me.gpReservering.PerformLayout()
        CType(Me.cmbTouroperator.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHuisdier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFactuurNaar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edtFactuurNaar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKlant.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVertrekdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVertrekdatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAankomstdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAankomstdatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArrangementenCombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSamenstelling.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel2.ResumeLayout(False)
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
