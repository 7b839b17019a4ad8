Partial Class usrRateplanEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlMain = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabTalen = New DevExpress.XtraTab.XtraTabPage()
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.tabAfbeelding = New DevExpress.XtraTab.XtraTabPage()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAfbeeldingLaden = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.btnAfbeeldingToevoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAfbeeldingVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAfbeeldingWijzigen = New DevExpress.XtraBars.BarButtonItem()
        Me.tabBookingCom = New DevExpress.XtraTab.XtraTabPage()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.colMark = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colIsGroep = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.BookingComRateCodeTextEdit = New DevExpress.XtraEditors.TextEdit()
        Me.BookingComRateCodeLabelControl = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabPrijzen = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlPrijzen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewPrijzen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabOnline = New DevExpress.XtraTab.XtraTabPage()
        Me.tabLandOnline = New DevExpress.XtraTab.XtraTabControl()
        Me.tabLandOnlineOmschrijving = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbBetalingDatum = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtAanbetalingsperiode = New DevExpress.XtraEditors.SpinEdit()
        Me.cmbBetalingVoorNa = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtAanbetalingspercentage = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl32 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBetalingPeriode = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbAanbetalingDatum = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbAanbetalingVoorNa = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.tabPrice = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtSenior = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.txtChild = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPerson = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.txtQuadUse = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTripleUse = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSingleUse = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.grpVertrekdagen = New DevExpress.XtraEditors.GroupControl()
        Me.chkVertrekDagen = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.TimeEdit1 = New DevExpress.XtraEditors.TimeEdit()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.txtMaxZo = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxZa = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxVr = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxDo = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxWo = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxDi = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxMa = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.chkActiefOp = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.txtMinZo = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinZondag = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinZa = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinZaterdag = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinVr = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinVrijdag = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinDo = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinDonderdag = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinWo = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinWoensdag = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinDi = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinDinsdag = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinMa = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinMaandag = New DevExpress.XtraEditors.LabelControl()
        Me.grpActief = New DevExpress.XtraEditors.GroupControl()
        Me.chkAankomstdagen = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.lblAankomstTijd = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.dtTijd = New DevExpress.XtraEditors.TimeEdit()
        Me.ComboBoxEdit2 = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.gridAccommodatieKosten = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAccommodatieKosten = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GroupAccommodatie = New DevExpress.XtraEditors.GroupControl()
        Me.lblNachtenVooraf = New DevExpress.XtraEditors.LabelControl()
        Me.chkOnlineBeschikbaar = New DevExpress.XtraEditors.CheckEdit()
        Me.chkCanCombine = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.chkBeschikbaarEigenWebsite = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.chkToeslagIsPercentage = New DevExpress.XtraEditors.CheckEdit()
        Me.txtActieStart = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtActieEinde = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtToeslag = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelNaam = New DevExpress.XtraEditors.LabelControl()
        Me.txtNachtenVooraf = New DevExpress.XtraEditors.SpinEdit()
        Me.cmbRateCodes = New DevExpress.XtraEditors.TokenEdit()
        Me.SchedulerStorage1 = New DevExpress.XtraScheduler.SchedulerStorage(Me.components)
        Me.OmschrijvingenPanel = New DevExpress.XtraEditors.PanelControl()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.LabelOmschrijving = New DevExpress.XtraEditors.LabelControl()
        Me.PanelOnlineOmschrijving = New DevExpress.XtraEditors.PanelControl()
        Me.OnlineOmschrijving = New DevExpress.XtraEditors.MemoEdit()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.tabTalen.SuspendLayout()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        Me.tabAfbeelding.SuspendLayout()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBookingCom.SuspendLayout()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BookingComRateCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabPrijzen.SuspendLayout()
        CType(Me.GridControlPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOnline.SuspendLayout()
        CType(Me.tabLandOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLandOnline.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.cmbBetalingDatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAanbetalingsperiode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBetalingVoorNa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAanbetalingspercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBetalingPeriode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAanbetalingDatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAanbetalingVoorNa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPrice.SuspendLayout()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSenior.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChild.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerson.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQuadUse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTripleUse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSingleUse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpVertrekdagen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVertrekdagen.SuspendLayout()
        CType(Me.chkVertrekDagen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.txtMaxZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.chkActiefOp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.txtMinZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpActief, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpActief.SuspendLayout()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTijd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.gridAccommodatieKosten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAccommodatieKosten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupAccommodatie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupAccommodatie.SuspendLayout()
        CType(Me.chkOnlineBeschikbaar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCanCombine.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBeschikbaarEigenWebsite.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkToeslagIsPercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieStart.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieStart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieEinde.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActieEinde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtToeslag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNachtenVooraf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbRateCodes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SchedulerStorage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OmschrijvingenPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingenPanel.SuspendLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelOnlineOmschrijving, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOnlineOmschrijving.SuspendLayout()
        CType(Me.OnlineOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.XtraTabControl2.Location = New System.Drawing.Point(485, 3)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.tabTalen
        Me.XtraTabControl2.Size = New System.Drawing.Size(589, 254)
        Me.XtraTabControl2.TabIndex = 2
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabTalen, Me.tabAfbeelding, Me.tabBookingCom})
        '
        'tabTalen
        '
        Me.tabTalen.Controls.Add(Me.tabOmschrijvingen)
        Me.tabTalen.Name = "tabTalen"
        Me.tabTalen.Size = New System.Drawing.Size(587, 229)
        Me.tabTalen.Text = "Omschrijving"
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(3, 3)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage1
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(574, 202)
        Me.tabOmschrijvingen.TabIndex = 0
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(572, 177)
        Me.XtraTabPage1.Text = "Nederland"
        '
        'tabAfbeelding
        '
        Me.tabAfbeelding.Controls.Add(Me.SimpleButton1)
        Me.tabAfbeelding.Controls.Add(Me.btnAfbeeldingLaden)
        Me.tabAfbeelding.Controls.Add(Me.PictureEdit1)
        Me.tabAfbeelding.Name = "tabAfbeelding"
        Me.tabAfbeelding.Size = New System.Drawing.Size(587, 229)
        Me.tabAfbeelding.Text = "Afbeelding"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(221, 32)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 5
        '
        'btnAfbeeldingLaden
        '
        Me.btnAfbeeldingLaden.Location = New System.Drawing.Point(221, 3)
        Me.btnAfbeeldingLaden.Name = "btnAfbeeldingLaden"
        Me.btnAfbeeldingLaden.Size = New System.Drawing.Size(75, 23)
        Me.btnAfbeeldingLaden.TabIndex = 4
        '
        'PictureEdit1
        '
        Me.PictureEdit1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureEdit1.Location = New System.Drawing.Point(3, 3)
        Me.PictureEdit1.MenuManager = Me.BarManager1
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.ReadOnly = True
        Me.PictureEdit1.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.PictureEdit1.Size = New System.Drawing.Size(212, 143)
        Me.PictureEdit1.TabIndex = 3
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnAfbeeldingToevoegen, Me.btnAfbeeldingVerwijderen, Me.btnAfbeeldingWijzigen})
        Me.BarManager1.MaxItemId = 3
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
        'btnAfbeeldingToevoegen
        '
        Me.btnAfbeeldingToevoegen.Caption = "Toevoegen"
        Me.btnAfbeeldingToevoegen.Id = 0
        Me.btnAfbeeldingToevoegen.Name = "btnAfbeeldingToevoegen"
        Me.btnAfbeeldingToevoegen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'btnAfbeeldingVerwijderen
        '
        Me.btnAfbeeldingVerwijderen.Caption = "Verwijderen"
        Me.btnAfbeeldingVerwijderen.Id = 1
        Me.btnAfbeeldingVerwijderen.Name = "btnAfbeeldingVerwijderen"
        Me.btnAfbeeldingVerwijderen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'btnAfbeeldingWijzigen
        '
        Me.btnAfbeeldingWijzigen.Caption = "Wijzigen"
        Me.btnAfbeeldingWijzigen.Id = 2
        Me.btnAfbeeldingWijzigen.Name = "btnAfbeeldingWijzigen"
        Me.btnAfbeeldingWijzigen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'tabBookingCom
        '
        Me.tabBookingCom.Controls.Add(Me.SimpleButton4)
        Me.tabBookingCom.Controls.Add(Me.SimpleButton3)
        Me.tabBookingCom.Controls.Add(Me.TreeList1)
        Me.tabBookingCom.Controls.Add(Me.BookingComRateCodeTextEdit)
        Me.tabBookingCom.Controls.Add(Me.BookingComRateCodeLabelControl)
        Me.tabBookingCom.Name = "tabBookingCom"
        Me.tabBookingCom.Size = New System.Drawing.Size(587, 229)
        Me.tabBookingCom.Text = "Booking.com"
        '
        'SimpleButton4
        '
        Me.SimpleButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton4.Location = New System.Drawing.Point(59, 153)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton4.TabIndex = 11
        Me.SimpleButton4.Text = "Alles aanvinken"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton3.Location = New System.Drawing.Point(59, 124)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton3.TabIndex = 10
        Me.SimpleButton3.Text = "Alles uitvinken"
        '
        'TreeList1
        '
        Me.TreeList1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeList1.CheckBoxFieldName = "Mark"
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colMark, Me.colName, Me.colIsGroep})
        Me.TreeList1.DataSource = Me.BindingSource1
        Me.TreeList1.Location = New System.Drawing.Point(176, 7)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsBehavior.AllowRecursiveNodeChecking = True
        Me.TreeList1.OptionsView.CheckBoxStyle = DevExpress.XtraTreeList.DefaultNodeCheckBoxStyle.Check
        Me.TreeList1.OptionsView.RootCheckBoxStyle = DevExpress.XtraTreeList.NodeCheckBoxStyle.Check
        Me.TreeList1.Size = New System.Drawing.Size(406, 169)
        Me.TreeList1.TabIndex = 9
        '
        'colMark
        '
        Me.colMark.FieldName = "Mark"
        Me.colMark.MinWidth = 16
        Me.colMark.Name = "colMark"
        Me.colMark.Width = 50
        '
        'colName
        '
        Me.colName.FieldName = "Name"
        Me.colName.MinWidth = 16
        Me.colName.Name = "colName"
        Me.colName.Visible = True
        Me.colName.VisibleIndex = 0
        Me.colName.Width = 50
        '
        'colIsGroep
        '
        Me.colIsGroep.FieldName = "IsGroep"
        Me.colIsGroep.MinWidth = 16
        Me.colIsGroep.Name = "colIsGroep"
        Me.colIsGroep.Width = 50
        '
        'BindingSource1
        '
        Me.BindingSource1.DataSource = GetType(Reserveringsprogramma.PrijsAccommodationNode)
        '
        'BookingComRateCodeTextEdit
        '
        Me.BookingComRateCodeTextEdit.Location = New System.Drawing.Point(86, 9)
        Me.BookingComRateCodeTextEdit.MenuManager = Me.BarManager1
        Me.BookingComRateCodeTextEdit.Name = "BookingComRateCodeTextEdit"
        Me.BookingComRateCodeTextEdit.Size = New System.Drawing.Size(84, 20)
        Me.BookingComRateCodeTextEdit.TabIndex = 1
        '
        'BookingComRateCodeLabelControl
        '
        Me.BookingComRateCodeLabelControl.Appearance.Options.UseTextOptions = True
        Me.BookingComRateCodeLabelControl.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.BookingComRateCodeLabelControl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.BookingComRateCodeLabelControl.Location = New System.Drawing.Point(7, 11)
        Me.BookingComRateCodeLabelControl.Name = "BookingComRateCodeLabelControl"
        Me.BookingComRateCodeLabelControl.Size = New System.Drawing.Size(73, 14)
        Me.BookingComRateCodeLabelControl.TabIndex = 0
        Me.BookingComRateCodeLabelControl.Text = "Rate plan ID"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 263)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabPrijzen
        Me.XtraTabControl1.Size = New System.Drawing.Size(1066, 404)
        Me.XtraTabControl1.TabIndex = 3
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabPrijzen, Me.tabOnline, Me.XtraTabPage2, Me.tabPrice, Me.XtraTabPage3})
        '
        'tabPrijzen
        '
        Me.tabPrijzen.Controls.Add(Me.GridControlPrijzen)
        Me.tabPrijzen.Name = "tabPrijzen"
        Me.tabPrijzen.Size = New System.Drawing.Size(1064, 379)
        '
        'GridControlPrijzen
        '
        Me.GridControlPrijzen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlPrijzen.Location = New System.Drawing.Point(0, 0)
        Me.GridControlPrijzen.MainView = Me.GridViewPrijzen
        Me.GridControlPrijzen.Name = "GridControlPrijzen"
        Me.GridControlPrijzen.Size = New System.Drawing.Size(1064, 379)
        Me.GridControlPrijzen.TabIndex = 2
        Me.GridControlPrijzen.UseEmbeddedNavigator = True
        Me.GridControlPrijzen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewPrijzen})
        '
        'GridViewPrijzen
        '
        Me.GridViewPrijzen.DetailHeight = 239
        Me.GridViewPrijzen.FixedLineWidth = 1
        Me.GridViewPrijzen.GridControl = Me.GridControlPrijzen
        Me.GridViewPrijzen.Name = "GridViewPrijzen"
        Me.GridViewPrijzen.OptionsView.ColumnAutoWidth = False
        Me.GridViewPrijzen.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewPrijzen.OptionsView.ShowGroupPanel = False
        '
        'tabOnline
        '
        Me.tabOnline.Controls.Add(Me.tabLandOnline)
        Me.tabOnline.Name = "tabOnline"
        Me.tabOnline.Size = New System.Drawing.Size(1064, 379)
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
        Me.tabLandOnline.Size = New System.Drawing.Size(931, 455)
        Me.tabLandOnline.TabIndex = 0
        Me.tabLandOnline.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabLandOnlineOmschrijving})
        '
        'tabLandOnlineOmschrijving
        '
        Me.tabLandOnlineOmschrijving.Name = "tabLandOnlineOmschrijving"
        Me.tabLandOnlineOmschrijving.Size = New System.Drawing.Size(929, 430)
        Me.tabLandOnlineOmschrijving.Text = "Nederland"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.GroupControl1)
        Me.XtraTabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(1064, 379)
        Me.XtraTabPage2.Text = "Specifieke voorwaarden"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LabelControl21)
        Me.GroupControl1.Controls.Add(Me.cmbBetalingDatum)
        Me.GroupControl1.Controls.Add(Me.txtAanbetalingsperiode)
        Me.GroupControl1.Controls.Add(Me.cmbBetalingVoorNa)
        Me.GroupControl1.Controls.Add(Me.txtAanbetalingspercentage)
        Me.GroupControl1.Controls.Add(Me.LabelControl31)
        Me.GroupControl1.Controls.Add(Me.LabelControl20)
        Me.GroupControl1.Controls.Add(Me.LabelControl32)
        Me.GroupControl1.Controls.Add(Me.LabelControl22)
        Me.GroupControl1.Controls.Add(Me.txtBetalingPeriode)
        Me.GroupControl1.Controls.Add(Me.LabelControl23)
        Me.GroupControl1.Controls.Add(Me.cmbAanbetalingDatum)
        Me.GroupControl1.Controls.Add(Me.cmbAanbetalingVoorNa)
        Me.GroupControl1.Location = New System.Drawing.Point(14, 21)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(496, 166)
        Me.GroupControl1.TabIndex = 56
        Me.GroupControl1.Text = "Aanbetaling"
        '
        'LabelControl21
        '
        Me.LabelControl21.Location = New System.Drawing.Point(31, 37)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(121, 13)
        Me.LabelControl21.TabIndex = 50
        Me.LabelControl21.Text = "Aanbetalingspercentage:"
        '
        'cmbBetalingDatum
        '
        Me.cmbBetalingDatum.Location = New System.Drawing.Point(350, 88)
        Me.cmbBetalingDatum.Name = "cmbBetalingDatum"
        Me.cmbBetalingDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBetalingDatum.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBetalingDatum.Size = New System.Drawing.Size(114, 20)
        Me.cmbBetalingDatum.TabIndex = 54
        '
        'txtAanbetalingsperiode
        '
        Me.txtAanbetalingsperiode.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAanbetalingsperiode.Location = New System.Drawing.Point(162, 62)
        Me.txtAanbetalingsperiode.Name = "txtAanbetalingsperiode"
        Me.txtAanbetalingsperiode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAanbetalingsperiode.Properties.Mask.EditMask = "##0"
        Me.txtAanbetalingsperiode.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAanbetalingsperiode.Size = New System.Drawing.Size(64, 20)
        Me.txtAanbetalingsperiode.TabIndex = 44
        '
        'cmbBetalingVoorNa
        '
        Me.cmbBetalingVoorNa.Location = New System.Drawing.Point(269, 88)
        Me.cmbBetalingVoorNa.Name = "cmbBetalingVoorNa"
        Me.cmbBetalingVoorNa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBetalingVoorNa.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBetalingVoorNa.Size = New System.Drawing.Size(76, 20)
        Me.cmbBetalingVoorNa.TabIndex = 52
        '
        'txtAanbetalingspercentage
        '
        Me.txtAanbetalingspercentage.Location = New System.Drawing.Point(162, 34)
        Me.txtAanbetalingspercentage.Name = "txtAanbetalingspercentage"
        Me.txtAanbetalingspercentage.Properties.Mask.EditMask = "P"
        Me.txtAanbetalingspercentage.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtAanbetalingspercentage.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAanbetalingspercentage.Size = New System.Drawing.Size(64, 20)
        Me.txtAanbetalingspercentage.TabIndex = 43
        '
        'LabelControl31
        '
        Me.LabelControl31.Location = New System.Drawing.Point(233, 90)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(30, 13)
        Me.LabelControl31.TabIndex = 51
        Me.LabelControl31.Text = "dagen"
        '
        'LabelControl20
        '
        Me.LabelControl20.Location = New System.Drawing.Point(31, 64)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl20.TabIndex = 48
        Me.LabelControl20.Text = "Aanbetaling:"
        '
        'LabelControl32
        '
        Me.LabelControl32.Location = New System.Drawing.Point(31, 90)
        Me.LabelControl32.Name = "LabelControl32"
        Me.LabelControl32.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl32.TabIndex = 55
        Me.LabelControl32.Text = "Betaling:"
        '
        'LabelControl22
        '
        Me.LabelControl22.Location = New System.Drawing.Point(233, 64)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(30, 13)
        Me.LabelControl22.TabIndex = 45
        Me.LabelControl22.Text = "dagen"
        '
        'txtBetalingPeriode
        '
        Me.txtBetalingPeriode.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBetalingPeriode.Location = New System.Drawing.Point(162, 88)
        Me.txtBetalingPeriode.Name = "txtBetalingPeriode"
        Me.txtBetalingPeriode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtBetalingPeriode.Properties.Mask.EditMask = "###0"
        Me.txtBetalingPeriode.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtBetalingPeriode.Size = New System.Drawing.Size(65, 20)
        Me.txtBetalingPeriode.TabIndex = 49
        '
        'LabelControl23
        '
        Me.LabelControl23.Location = New System.Drawing.Point(233, 37)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(140, 13)
        Me.LabelControl23.TabIndex = 53
        Me.LabelControl23.Text = "van het totale factuurbedrag"
        '
        'cmbAanbetalingDatum
        '
        Me.cmbAanbetalingDatum.Location = New System.Drawing.Point(350, 62)
        Me.cmbAanbetalingDatum.Name = "cmbAanbetalingDatum"
        Me.cmbAanbetalingDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbAanbetalingDatum.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbAanbetalingDatum.Size = New System.Drawing.Size(114, 20)
        Me.cmbAanbetalingDatum.TabIndex = 47
        '
        'cmbAanbetalingVoorNa
        '
        Me.cmbAanbetalingVoorNa.Location = New System.Drawing.Point(269, 62)
        Me.cmbAanbetalingVoorNa.Name = "cmbAanbetalingVoorNa"
        Me.cmbAanbetalingVoorNa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbAanbetalingVoorNa.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbAanbetalingVoorNa.Size = New System.Drawing.Size(76, 20)
        Me.cmbAanbetalingVoorNa.TabIndex = 46
        '
        'tabPrice
        '
        Me.tabPrice.Controls.Add(Me.LabelControl28)
        Me.tabPrice.Controls.Add(Me.LabelControl27)
        Me.tabPrice.Controls.Add(Me.ComboBoxEdit1)
        Me.tabPrice.Controls.Add(Me.txtSenior)
        Me.tabPrice.Controls.Add(Me.LabelControl26)
        Me.tabPrice.Controls.Add(Me.txtChild)
        Me.tabPrice.Controls.Add(Me.LabelControl25)
        Me.tabPrice.Controls.Add(Me.txtPerson)
        Me.tabPrice.Controls.Add(Me.LabelControl24)
        Me.tabPrice.Controls.Add(Me.txtQuadUse)
        Me.tabPrice.Controls.Add(Me.LabelControl18)
        Me.tabPrice.Controls.Add(Me.txtTripleUse)
        Me.tabPrice.Controls.Add(Me.LabelControl17)
        Me.tabPrice.Controls.Add(Me.txtSingleUse)
        Me.tabPrice.Controls.Add(Me.LabelControl16)
        Me.tabPrice.Controls.Add(Me.grpVertrekdagen)
        Me.tabPrice.Controls.Add(Me.GroupControl2)
        Me.tabPrice.Controls.Add(Me.GroupControl3)
        Me.tabPrice.Controls.Add(Me.GroupControl4)
        Me.tabPrice.Controls.Add(Me.grpActief)
        Me.tabPrice.Controls.Add(Me.ComboBoxEdit2)
        Me.tabPrice.Name = "tabPrice"
        Me.tabPrice.Size = New System.Drawing.Size(1064, 379)
        Me.tabPrice.Text = "Prijsinfo"
        '
        'LabelControl28
        '
        Me.LabelControl28.Appearance.Options.UseTextOptions = True
        Me.LabelControl28.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl28.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl28.Location = New System.Drawing.Point(55, 345)
        Me.LabelControl28.Name = "LabelControl28"
        Me.LabelControl28.Size = New System.Drawing.Size(69, 15)
        Me.LabelControl28.TabIndex = 44
        Me.LabelControl28.Text = "Meal type:"
        '
        'LabelControl27
        '
        Me.LabelControl27.Appearance.Options.UseTextOptions = True
        Me.LabelControl27.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl27.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl27.Location = New System.Drawing.Point(55, 320)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(69, 15)
        Me.LabelControl27.TabIndex = 42
        Me.LabelControl27.Text = "Policy type:"
        '
        'ComboBoxEdit1
        '
        Me.ComboBoxEdit1.Location = New System.Drawing.Point(132, 318)
        Me.ComboBoxEdit1.MenuManager = Me.BarManager1
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit1.Properties.Items.AddRange(New Object() {"None", "Fully non refundable", "First night non refundable", "50% non refundable", "1 day free cancellation", "2 days free cancellation", "7 days free cancellation", "14 days free cancellation", "30 days free cancellation  ", "60/90 days free cancellation", "Free cancellation"})
        Me.ComboBoxEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit1.Size = New System.Drawing.Size(189, 20)
        Me.ComboBoxEdit1.TabIndex = 41
        '
        'txtSenior
        '
        Me.txtSenior.Location = New System.Drawing.Point(372, 292)
        Me.txtSenior.Name = "txtSenior"
        Me.txtSenior.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSenior.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtSenior.Properties.Mask.EditMask = "P"
        Me.txtSenior.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtSenior.Size = New System.Drawing.Size(76, 20)
        Me.txtSenior.TabIndex = 38
        '
        'LabelControl26
        '
        Me.LabelControl26.Appearance.Options.UseTextOptions = True
        Me.LabelControl26.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl26.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl26.Location = New System.Drawing.Point(254, 295)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(111, 17)
        Me.LabelControl26.TabIndex = 37
        Me.LabelControl26.Text = "Toeslag Extra senior:"
        '
        'txtChild
        '
        Me.txtChild.Location = New System.Drawing.Point(372, 266)
        Me.txtChild.Name = "txtChild"
        Me.txtChild.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtChild.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtChild.Properties.Mask.EditMask = "P"
        Me.txtChild.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtChild.Size = New System.Drawing.Size(76, 20)
        Me.txtChild.TabIndex = 36
        '
        'LabelControl25
        '
        Me.LabelControl25.Appearance.Options.UseTextOptions = True
        Me.LabelControl25.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl25.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl25.Location = New System.Drawing.Point(254, 269)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(111, 17)
        Me.LabelControl25.TabIndex = 35
        Me.LabelControl25.Text = "Toeslag Extra child:"
        '
        'txtPerson
        '
        Me.txtPerson.Location = New System.Drawing.Point(372, 240)
        Me.txtPerson.Name = "txtPerson"
        Me.txtPerson.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtPerson.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPerson.Properties.Mask.EditMask = "P"
        Me.txtPerson.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPerson.Size = New System.Drawing.Size(76, 20)
        Me.txtPerson.TabIndex = 34
        '
        'LabelControl24
        '
        Me.LabelControl24.Appearance.Options.UseTextOptions = True
        Me.LabelControl24.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl24.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl24.Location = New System.Drawing.Point(254, 243)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(111, 17)
        Me.LabelControl24.TabIndex = 33
        Me.LabelControl24.Text = "Toeslag Extra person:"
        '
        'txtQuadUse
        '
        Me.txtQuadUse.Location = New System.Drawing.Point(133, 292)
        Me.txtQuadUse.Name = "txtQuadUse"
        Me.txtQuadUse.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtQuadUse.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtQuadUse.Properties.Mask.EditMask = "P"
        Me.txtQuadUse.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtQuadUse.Size = New System.Drawing.Size(76, 20)
        Me.txtQuadUse.TabIndex = 32
        '
        'LabelControl18
        '
        Me.LabelControl18.Appearance.Options.UseTextOptions = True
        Me.LabelControl18.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl18.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl18.Location = New System.Drawing.Point(15, 295)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(111, 17)
        Me.LabelControl18.TabIndex = 31
        Me.LabelControl18.Text = "Toeslag Quad use:"
        '
        'txtTripleUse
        '
        Me.txtTripleUse.Location = New System.Drawing.Point(132, 266)
        Me.txtTripleUse.Name = "txtTripleUse"
        Me.txtTripleUse.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtTripleUse.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTripleUse.Properties.Mask.EditMask = "P"
        Me.txtTripleUse.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTripleUse.Size = New System.Drawing.Size(76, 20)
        Me.txtTripleUse.TabIndex = 30
        '
        'LabelControl17
        '
        Me.LabelControl17.Appearance.Options.UseTextOptions = True
        Me.LabelControl17.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl17.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl17.Location = New System.Drawing.Point(14, 269)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(111, 17)
        Me.LabelControl17.TabIndex = 29
        Me.LabelControl17.Text = "Toeslag Triple use:"
        '
        'txtSingleUse
        '
        Me.txtSingleUse.Location = New System.Drawing.Point(133, 240)
        Me.txtSingleUse.Name = "txtSingleUse"
        Me.txtSingleUse.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSingleUse.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtSingleUse.Properties.Mask.EditMask = "P"
        Me.txtSingleUse.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtSingleUse.Size = New System.Drawing.Size(76, 20)
        Me.txtSingleUse.TabIndex = 28
        '
        'LabelControl16
        '
        Me.LabelControl16.Appearance.Options.UseTextOptions = True
        Me.LabelControl16.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl16.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl16.Location = New System.Drawing.Point(15, 243)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(111, 17)
        Me.LabelControl16.TabIndex = 27
        Me.LabelControl16.Text = "Toeslag Single use:"
        '
        'grpVertrekdagen
        '
        Me.grpVertrekdagen.Controls.Add(Me.chkVertrekDagen)
        Me.grpVertrekdagen.Controls.Add(Me.LabelControl11)
        Me.grpVertrekdagen.Controls.Add(Me.LabelControl12)
        Me.grpVertrekdagen.Controls.Add(Me.TimeEdit1)
        Me.grpVertrekdagen.Location = New System.Drawing.Point(372, 12)
        Me.grpVertrekdagen.Name = "grpVertrekdagen"
        Me.grpVertrekdagen.Size = New System.Drawing.Size(173, 206)
        Me.grpVertrekdagen.TabIndex = 25
        Me.grpVertrekdagen.Text = "Vertrek op"
        '
        'chkVertrekDagen
        '
        Me.chkVertrekDagen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkVertrekDagen.CheckOnClick = True
        Me.chkVertrekDagen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVertrekDagen.Location = New System.Drawing.Point(9, 33)
        Me.chkVertrekDagen.Name = "chkVertrekDagen"
        Me.chkVertrekDagen.Size = New System.Drawing.Size(159, 170)
        Me.chkVertrekDagen.TabIndex = 0
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(17, 185)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(21, 13)
        Me.LabelControl11.TabIndex = 7
        Me.LabelControl11.Text = "Tijd:"
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(10, 254)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl12.TabIndex = 5
        '
        'TimeEdit1
        '
        Me.TimeEdit1.EditValue = Nothing
        Me.TimeEdit1.Location = New System.Drawing.Point(44, 183)
        Me.TimeEdit1.Name = "TimeEdit1"
        Me.TimeEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeEdit1.Properties.DisplayFormat.FormatString = "d"
        Me.TimeEdit1.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TimeEdit1.Properties.EditFormat.FormatString = "d"
        Me.TimeEdit1.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.TimeEdit1.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.TimeEdit1.Properties.Mask.EditMask = "d"
        Me.TimeEdit1.Size = New System.Drawing.Size(124, 20)
        Me.TimeEdit1.TabIndex = 6
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.txtMaxZo)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Controls.Add(Me.txtMaxZa)
        Me.GroupControl2.Controls.Add(Me.LabelControl4)
        Me.GroupControl2.Controls.Add(Me.txtMaxVr)
        Me.GroupControl2.Controls.Add(Me.LabelControl7)
        Me.GroupControl2.Controls.Add(Me.txtMaxDo)
        Me.GroupControl2.Controls.Add(Me.LabelControl8)
        Me.GroupControl2.Controls.Add(Me.txtMaxWo)
        Me.GroupControl2.Controls.Add(Me.LabelControl9)
        Me.GroupControl2.Controls.Add(Me.txtMaxDi)
        Me.GroupControl2.Controls.Add(Me.LabelControl10)
        Me.GroupControl2.Controls.Add(Me.txtMaxMa)
        Me.GroupControl2.Controls.Add(Me.LabelControl13)
        Me.GroupControl2.Location = New System.Drawing.Point(699, 12)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(141, 270)
        Me.GroupControl2.TabIndex = 26
        Me.GroupControl2.Text = "Maxstay"
        '
        'txtMaxZo
        '
        Me.txtMaxZo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxZo.Location = New System.Drawing.Point(59, 189)
        Me.txtMaxZo.Name = "txtMaxZo"
        Me.txtMaxZo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxZo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxZo.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxZo.TabIndex = 6
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(7, 189)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(16, 13)
        Me.LabelControl3.TabIndex = 20
        Me.LabelControl3.Text = "Zo."
        '
        'txtMaxZa
        '
        Me.txtMaxZa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxZa.Location = New System.Drawing.Point(59, 163)
        Me.txtMaxZa.Name = "txtMaxZa"
        Me.txtMaxZa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxZa.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxZa.TabIndex = 5
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(7, 163)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(16, 13)
        Me.LabelControl4.TabIndex = 18
        Me.LabelControl4.Text = "Za."
        '
        'txtMaxVr
        '
        Me.txtMaxVr.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxVr.Location = New System.Drawing.Point(59, 137)
        Me.txtMaxVr.Name = "txtMaxVr"
        Me.txtMaxVr.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxVr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxVr.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxVr.TabIndex = 4
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(7, 137)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(14, 13)
        Me.LabelControl7.TabIndex = 16
        Me.LabelControl7.Text = "Vr."
        '
        'txtMaxDo
        '
        Me.txtMaxDo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxDo.Location = New System.Drawing.Point(59, 111)
        Me.txtMaxDo.Name = "txtMaxDo"
        Me.txtMaxDo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxDo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxDo.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxDo.TabIndex = 3
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(7, 111)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl8.TabIndex = 14
        Me.LabelControl8.Text = "Do."
        '
        'txtMaxWo
        '
        Me.txtMaxWo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxWo.Location = New System.Drawing.Point(59, 85)
        Me.txtMaxWo.Name = "txtMaxWo"
        Me.txtMaxWo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxWo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxWo.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxWo.TabIndex = 2
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(7, 85)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(20, 13)
        Me.LabelControl9.TabIndex = 12
        Me.LabelControl9.Text = "Wo."
        '
        'txtMaxDi
        '
        Me.txtMaxDi.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxDi.Location = New System.Drawing.Point(59, 59)
        Me.txtMaxDi.Name = "txtMaxDi"
        Me.txtMaxDi.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxDi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxDi.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxDi.TabIndex = 1
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(7, 59)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(13, 13)
        Me.LabelControl10.TabIndex = 10
        Me.LabelControl10.Text = "Di."
        '
        'txtMaxMa
        '
        Me.txtMaxMa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxMa.Location = New System.Drawing.Point(59, 33)
        Me.txtMaxMa.Name = "txtMaxMa"
        Me.txtMaxMa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxMa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxMa.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxMa.TabIndex = 0
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(7, 33)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(18, 13)
        Me.LabelControl13.TabIndex = 8
        Me.LabelControl13.Text = "Ma."
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.LabelControl14)
        Me.GroupControl3.Controls.Add(Me.chkActiefOp)
        Me.GroupControl3.Location = New System.Drawing.Point(14, 12)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(173, 206)
        Me.GroupControl3.TabIndex = 22
        Me.GroupControl3.Text = "Actief op"
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(10, 254)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl14.TabIndex = 5
        '
        'chkActiefOp
        '
        Me.chkActiefOp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkActiefOp.CheckOnClick = True
        Me.chkActiefOp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActiefOp.Location = New System.Drawing.Point(9, 33)
        Me.chkActiefOp.Name = "chkActiefOp"
        Me.chkActiefOp.Size = New System.Drawing.Size(159, 166)
        Me.chkActiefOp.TabIndex = 0
        '
        'GroupControl4
        '
        Me.GroupControl4.Controls.Add(Me.txtMinZo)
        Me.GroupControl4.Controls.Add(Me.lblMinZondag)
        Me.GroupControl4.Controls.Add(Me.txtMinZa)
        Me.GroupControl4.Controls.Add(Me.lblMinZaterdag)
        Me.GroupControl4.Controls.Add(Me.txtMinVr)
        Me.GroupControl4.Controls.Add(Me.lblMinVrijdag)
        Me.GroupControl4.Controls.Add(Me.txtMinDo)
        Me.GroupControl4.Controls.Add(Me.lblMinDonderdag)
        Me.GroupControl4.Controls.Add(Me.txtMinWo)
        Me.GroupControl4.Controls.Add(Me.lblMinWoensdag)
        Me.GroupControl4.Controls.Add(Me.txtMinDi)
        Me.GroupControl4.Controls.Add(Me.lblMinDinsdag)
        Me.GroupControl4.Controls.Add(Me.txtMinMa)
        Me.GroupControl4.Controls.Add(Me.lblMinMaandag)
        Me.GroupControl4.Location = New System.Drawing.Point(551, 12)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(142, 270)
        Me.GroupControl4.TabIndex = 24
        Me.GroupControl4.Text = "Minimumstay"
        '
        'txtMinZo
        '
        Me.txtMinZo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinZo.Location = New System.Drawing.Point(59, 189)
        Me.txtMinZo.Name = "txtMinZo"
        Me.txtMinZo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinZo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMinZo.Size = New System.Drawing.Size(58, 20)
        Me.txtMinZo.TabIndex = 6
        '
        'lblMinZondag
        '
        Me.lblMinZondag.Location = New System.Drawing.Point(7, 189)
        Me.lblMinZondag.Name = "lblMinZondag"
        Me.lblMinZondag.Size = New System.Drawing.Size(16, 13)
        Me.lblMinZondag.TabIndex = 20
        Me.lblMinZondag.Text = "Zo."
        '
        'txtMinZa
        '
        Me.txtMinZa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinZa.Location = New System.Drawing.Point(59, 163)
        Me.txtMinZa.Name = "txtMinZa"
        Me.txtMinZa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMinZa.Size = New System.Drawing.Size(58, 20)
        Me.txtMinZa.TabIndex = 5
        '
        'lblMinZaterdag
        '
        Me.lblMinZaterdag.Location = New System.Drawing.Point(7, 163)
        Me.lblMinZaterdag.Name = "lblMinZaterdag"
        Me.lblMinZaterdag.Size = New System.Drawing.Size(16, 13)
        Me.lblMinZaterdag.TabIndex = 18
        Me.lblMinZaterdag.Text = "Za."
        '
        'txtMinVr
        '
        Me.txtMinVr.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinVr.Location = New System.Drawing.Point(59, 137)
        Me.txtMinVr.Name = "txtMinVr"
        Me.txtMinVr.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinVr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMinVr.Size = New System.Drawing.Size(58, 20)
        Me.txtMinVr.TabIndex = 4
        '
        'lblMinVrijdag
        '
        Me.lblMinVrijdag.Location = New System.Drawing.Point(7, 137)
        Me.lblMinVrijdag.Name = "lblMinVrijdag"
        Me.lblMinVrijdag.Size = New System.Drawing.Size(14, 13)
        Me.lblMinVrijdag.TabIndex = 16
        Me.lblMinVrijdag.Text = "Vr."
        '
        'txtMinDo
        '
        Me.txtMinDo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinDo.Location = New System.Drawing.Point(59, 111)
        Me.txtMinDo.Name = "txtMinDo"
        Me.txtMinDo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinDo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMinDo.Size = New System.Drawing.Size(58, 20)
        Me.txtMinDo.TabIndex = 3
        '
        'lblMinDonderdag
        '
        Me.lblMinDonderdag.Location = New System.Drawing.Point(7, 111)
        Me.lblMinDonderdag.Name = "lblMinDonderdag"
        Me.lblMinDonderdag.Size = New System.Drawing.Size(17, 13)
        Me.lblMinDonderdag.TabIndex = 14
        Me.lblMinDonderdag.Text = "Do."
        '
        'txtMinWo
        '
        Me.txtMinWo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinWo.Location = New System.Drawing.Point(59, 85)
        Me.txtMinWo.Name = "txtMinWo"
        Me.txtMinWo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinWo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMinWo.Size = New System.Drawing.Size(58, 20)
        Me.txtMinWo.TabIndex = 2
        '
        'lblMinWoensdag
        '
        Me.lblMinWoensdag.Location = New System.Drawing.Point(7, 85)
        Me.lblMinWoensdag.Name = "lblMinWoensdag"
        Me.lblMinWoensdag.Size = New System.Drawing.Size(20, 13)
        Me.lblMinWoensdag.TabIndex = 12
        Me.lblMinWoensdag.Text = "Wo."
        '
        'txtMinDi
        '
        Me.txtMinDi.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinDi.Location = New System.Drawing.Point(59, 59)
        Me.txtMinDi.Name = "txtMinDi"
        Me.txtMinDi.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinDi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMinDi.Size = New System.Drawing.Size(58, 20)
        Me.txtMinDi.TabIndex = 1
        '
        'lblMinDinsdag
        '
        Me.lblMinDinsdag.Location = New System.Drawing.Point(7, 59)
        Me.lblMinDinsdag.Name = "lblMinDinsdag"
        Me.lblMinDinsdag.Size = New System.Drawing.Size(13, 13)
        Me.lblMinDinsdag.TabIndex = 10
        Me.lblMinDinsdag.Text = "Di."
        '
        'txtMinMa
        '
        Me.txtMinMa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinMa.Location = New System.Drawing.Point(59, 33)
        Me.txtMinMa.Name = "txtMinMa"
        Me.txtMinMa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinMa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMinMa.Size = New System.Drawing.Size(58, 20)
        Me.txtMinMa.TabIndex = 0
        '
        'lblMinMaandag
        '
        Me.lblMinMaandag.Location = New System.Drawing.Point(7, 33)
        Me.lblMinMaandag.Name = "lblMinMaandag"
        Me.lblMinMaandag.Size = New System.Drawing.Size(18, 13)
        Me.lblMinMaandag.TabIndex = 8
        Me.lblMinMaandag.Text = "Ma."
        '
        'grpActief
        '
        Me.grpActief.Controls.Add(Me.chkAankomstdagen)
        Me.grpActief.Controls.Add(Me.lblAankomstTijd)
        Me.grpActief.Controls.Add(Me.LabelControl15)
        Me.grpActief.Controls.Add(Me.dtTijd)
        Me.grpActief.Location = New System.Drawing.Point(193, 12)
        Me.grpActief.Name = "grpActief"
        Me.grpActief.Size = New System.Drawing.Size(173, 206)
        Me.grpActief.TabIndex = 23
        Me.grpActief.Text = "Aankomst op"
        '
        'chkAankomstdagen
        '
        Me.chkAankomstdagen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAankomstdagen.CheckOnClick = True
        Me.chkAankomstdagen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAankomstdagen.Location = New System.Drawing.Point(9, 33)
        Me.chkAankomstdagen.Name = "chkAankomstdagen"
        Me.chkAankomstdagen.Size = New System.Drawing.Size(159, 170)
        Me.chkAankomstdagen.TabIndex = 0
        '
        'lblAankomstTijd
        '
        Me.lblAankomstTijd.Location = New System.Drawing.Point(17, 185)
        Me.lblAankomstTijd.Name = "lblAankomstTijd"
        Me.lblAankomstTijd.Size = New System.Drawing.Size(21, 13)
        Me.lblAankomstTijd.TabIndex = 7
        Me.lblAankomstTijd.Text = "Tijd:"
        '
        'LabelControl15
        '
        Me.LabelControl15.Location = New System.Drawing.Point(10, 254)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl15.TabIndex = 5
        '
        'dtTijd
        '
        Me.dtTijd.EditValue = Nothing
        Me.dtTijd.Location = New System.Drawing.Point(44, 183)
        Me.dtTijd.Name = "dtTijd"
        Me.dtTijd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtTijd.Properties.DisplayFormat.FormatString = "d"
        Me.dtTijd.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtTijd.Properties.EditFormat.FormatString = "d"
        Me.dtTijd.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtTijd.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.dtTijd.Properties.Mask.EditMask = "d"
        Me.dtTijd.Size = New System.Drawing.Size(124, 20)
        Me.dtTijd.TabIndex = 6
        '
        'ComboBoxEdit2
        '
        Me.ComboBoxEdit2.EditValue = ""
        Me.ComboBoxEdit2.Location = New System.Drawing.Point(132, 344)
        Me.ComboBoxEdit2.MenuManager = Me.BarManager1
        Me.ComboBoxEdit2.Name = "ComboBoxEdit2"
        Me.ComboBoxEdit2.Properties.AllowMultiSelect = True
        Me.ComboBoxEdit2.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.ComboBoxEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit2.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", "Breakfast"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", "Lunch"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", "Diner")})
        Me.ComboBoxEdit2.Size = New System.Drawing.Size(189, 20)
        Me.ComboBoxEdit2.TabIndex = 43
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.gridAccommodatieKosten)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(1064, 379)
        Me.XtraTabPage3.Text = "Kosten"
        '
        'gridAccommodatieKosten
        '
        Me.gridAccommodatieKosten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridAccommodatieKosten.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gridAccommodatieKosten.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gridAccommodatieKosten.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.gridAccommodatieKosten.Location = New System.Drawing.Point(0, 0)
        Me.gridAccommodatieKosten.MainView = Me.GridViewAccommodatieKosten
        Me.gridAccommodatieKosten.MenuManager = Me.BarManager1
        Me.gridAccommodatieKosten.Name = "gridAccommodatieKosten"
        Me.gridAccommodatieKosten.Size = New System.Drawing.Size(1064, 379)
        Me.gridAccommodatieKosten.TabIndex = 1
        Me.gridAccommodatieKosten.UseEmbeddedNavigator = True
        Me.gridAccommodatieKosten.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAccommodatieKosten})
        '
        'GridViewAccommodatieKosten
        '
        Me.GridViewAccommodatieKosten.DetailHeight = 239
        Me.GridViewAccommodatieKosten.FixedLineWidth = 1
        Me.GridViewAccommodatieKosten.GridControl = Me.gridAccommodatieKosten
        Me.GridViewAccommodatieKosten.Name = "GridViewAccommodatieKosten"
        Me.GridViewAccommodatieKosten.NewItemRowText = "Kosten toevoegen"
        Me.GridViewAccommodatieKosten.OptionsCustomization.AllowGroup = False
        Me.GridViewAccommodatieKosten.OptionsView.ColumnAutoWidth = False
        Me.GridViewAccommodatieKosten.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewAccommodatieKosten.OptionsView.ShowGroupPanel = False
        '
        'GroupAccommodatie
        '
        Me.GroupAccommodatie.Controls.Add(Me.lblNachtenVooraf)
        Me.GroupAccommodatie.Controls.Add(Me.chkOnlineBeschikbaar)
        Me.GroupAccommodatie.Controls.Add(Me.chkCanCombine)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl1)
        Me.GroupAccommodatie.Controls.Add(Me.chkBeschikbaarEigenWebsite)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl19)
        Me.GroupAccommodatie.Controls.Add(Me.chkToeslagIsPercentage)
        Me.GroupAccommodatie.Controls.Add(Me.txtActieStart)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl5)
        Me.GroupAccommodatie.Controls.Add(Me.txtActieEinde)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl6)
        Me.GroupAccommodatie.Controls.Add(Me.txtToeslag)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl2)
        Me.GroupAccommodatie.Controls.Add(Me.txtNaam)
        Me.GroupAccommodatie.Controls.Add(Me.LabelNaam)
        Me.GroupAccommodatie.Controls.Add(Me.txtNachtenVooraf)
        Me.GroupAccommodatie.Controls.Add(Me.cmbRateCodes)
        Me.GroupAccommodatie.Location = New System.Drawing.Point(3, 3)
        Me.GroupAccommodatie.Name = "GroupAccommodatie"
        Me.GroupAccommodatie.Size = New System.Drawing.Size(476, 254)
        Me.GroupAccommodatie.TabIndex = 0
        Me.GroupAccommodatie.Text = "Rateplan"
        '
        'lblNachtenVooraf
        '
        Me.lblNachtenVooraf.Appearance.Options.UseTextOptions = True
        Me.lblNachtenVooraf.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.lblNachtenVooraf.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblNachtenVooraf.Location = New System.Drawing.Point(14, 194)
        Me.lblNachtenVooraf.Name = "lblNachtenVooraf"
        Me.lblNachtenVooraf.Size = New System.Drawing.Size(113, 16)
        Me.lblNachtenVooraf.TabIndex = 45
        Me.lblNachtenVooraf.Text = "Nachten vooraf boeken"
        '
        'chkOnlineBeschikbaar
        '
        Me.chkOnlineBeschikbaar.Location = New System.Drawing.Point(133, 169)
        Me.chkOnlineBeschikbaar.MenuManager = Me.BarManager1
        Me.chkOnlineBeschikbaar.Name = "chkOnlineBeschikbaar"
        Me.chkOnlineBeschikbaar.Properties.Caption = "Online beschikbaar"
        Me.chkOnlineBeschikbaar.Size = New System.Drawing.Size(162, 20)
        Me.chkOnlineBeschikbaar.TabIndex = 44
        '
        'chkCanCombine
        '
        Me.chkCanCombine.Location = New System.Drawing.Point(133, 129)
        Me.chkCanCombine.MenuManager = Me.BarManager1
        Me.chkCanCombine.Name = "chkCanCombine"
        Me.chkCanCombine.Properties.Caption = "Can be combined with other rateplans"
        Me.chkCanCombine.Size = New System.Drawing.Size(253, 20)
        Me.chkCanCombine.TabIndex = 43
        '
        'LabelControl1
        '
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(289, 87)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(161, 26)
        Me.LabelControl1.TabIndex = 42
        Me.LabelControl1.Text = "Datumselectie wordt niet gebruikt " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "bij channelmanagers"
        '
        'chkBeschikbaarEigenWebsite
        '
        Me.chkBeschikbaarEigenWebsite.Location = New System.Drawing.Point(133, 149)
        Me.chkBeschikbaarEigenWebsite.MenuManager = Me.BarManager1
        Me.chkBeschikbaarEigenWebsite.Name = "chkBeschikbaarEigenWebsite"
        Me.chkBeschikbaarEigenWebsite.Properties.Caption = "Beschikbaar op eigen website"
        Me.chkBeschikbaarEigenWebsite.Size = New System.Drawing.Size(169, 20)
        Me.chkBeschikbaarEigenWebsite.TabIndex = 41
        '
        'LabelControl19
        '
        Me.LabelControl19.Appearance.Options.UseTextOptions = True
        Me.LabelControl19.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl19.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl19.Location = New System.Drawing.Point(13, 218)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(112, 17)
        Me.LabelControl19.TabIndex = 39
        Me.LabelControl19.Text = "Rate code:"
        '
        'chkToeslagIsPercentage
        '
        Me.chkToeslagIsPercentage.Location = New System.Drawing.Point(216, 57)
        Me.chkToeslagIsPercentage.MenuManager = Me.BarManager1
        Me.chkToeslagIsPercentage.Name = "chkToeslagIsPercentage"
        Me.chkToeslagIsPercentage.Properties.Caption = "Percentage"
        Me.chkToeslagIsPercentage.Size = New System.Drawing.Size(140, 20)
        Me.chkToeslagIsPercentage.TabIndex = 38
        '
        'txtActieStart
        '
        Me.txtActieStart.EditValue = Nothing
        Me.txtActieStart.Location = New System.Drawing.Point(134, 80)
        Me.txtActieStart.Name = "txtActieStart"
        Me.txtActieStart.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtActieStart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtActieStart.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtActieStart.Size = New System.Drawing.Size(140, 20)
        Me.txtActieStart.TabIndex = 27
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Options.UseTextOptions = True
        Me.LabelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(16, 81)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(112, 17)
        Me.LabelControl5.TabIndex = 26
        Me.LabelControl5.Text = "Start op:"
        '
        'txtActieEinde
        '
        Me.txtActieEinde.EditValue = Nothing
        Me.txtActieEinde.Location = New System.Drawing.Point(134, 104)
        Me.txtActieEinde.Name = "txtActieEinde"
        Me.txtActieEinde.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtActieEinde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtActieEinde.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtActieEinde.Size = New System.Drawing.Size(140, 20)
        Me.txtActieEinde.TabIndex = 29
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Options.UseTextOptions = True
        Me.LabelControl6.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl6.Location = New System.Drawing.Point(16, 105)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(112, 17)
        Me.LabelControl6.TabIndex = 28
        Me.LabelControl6.Text = "Eindigt op:"
        '
        'txtToeslag
        '
        Me.txtToeslag.Location = New System.Drawing.Point(134, 56)
        Me.txtToeslag.Name = "txtToeslag"
        Me.txtToeslag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtToeslag.Properties.Mask.EditMask = "P"
        Me.txtToeslag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtToeslag.Size = New System.Drawing.Size(76, 20)
        Me.txtToeslag.TabIndex = 25
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Options.UseTextOptions = True
        Me.LabelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(16, 59)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(112, 13)
        Me.LabelControl2.TabIndex = 24
        Me.LabelControl2.Text = "Prijzen verhogen met"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(134, 32)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNaam.Size = New System.Drawing.Size(206, 20)
        Me.txtNaam.TabIndex = 1
        '
        'LabelNaam
        '
        Me.LabelNaam.Appearance.Options.UseTextOptions = True
        Me.LabelNaam.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.LabelNaam.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelNaam.Location = New System.Drawing.Point(15, 33)
        Me.LabelNaam.Name = "LabelNaam"
        Me.LabelNaam.Size = New System.Drawing.Size(113, 16)
        Me.LabelNaam.TabIndex = 0
        Me.LabelNaam.Text = "Naam:"
        '
        'txtNachtenVooraf
        '
        Me.txtNachtenVooraf.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNachtenVooraf.Location = New System.Drawing.Point(133, 193)
        Me.txtNachtenVooraf.Name = "txtNachtenVooraf"
        Me.txtNachtenVooraf.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNachtenVooraf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtNachtenVooraf.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtNachtenVooraf.Size = New System.Drawing.Size(118, 20)
        Me.txtNachtenVooraf.TabIndex = 46
        '
        'cmbRateCodes
        '
        Me.cmbRateCodes.Location = New System.Drawing.Point(132, 217)
        Me.cmbRateCodes.MenuManager = Me.BarManager1
        Me.cmbRateCodes.Name = "cmbRateCodes"
        Me.cmbRateCodes.Properties.DropDownShowMode = DevExpress.XtraEditors.TokenEditDropDownShowMode.Outlook
        Me.cmbRateCodes.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.Manual
        Me.cmbRateCodes.Properties.Separators.AddRange(New String() {","})
        Me.cmbRateCodes.Properties.ShowRemoveTokenButtons = True
        Me.cmbRateCodes.Size = New System.Drawing.Size(224, 20)
        Me.cmbRateCodes.TabIndex = 40
        '
        'SchedulerStorage1
        '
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
        Me.LabelOmschrijving.Size = New System.Drawing.Size(0, 13)
        Me.LabelOmschrijving.TabIndex = 0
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
        'usrRateplanEditor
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
        Me.Name = "usrRateplanEditor"
        Me.Size = New System.Drawing.Size(1077, 671)
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.tabTalen.ResumeLayout(False)
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        Me.tabAfbeelding.ResumeLayout(False)
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBookingCom.ResumeLayout(False)
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BookingComRateCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabPrijzen.ResumeLayout(False)
        CType(Me.GridControlPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOnline.ResumeLayout(False)
        CType(Me.tabLandOnline, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLandOnline.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.cmbBetalingDatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAanbetalingsperiode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBetalingVoorNa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAanbetalingspercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBetalingPeriode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAanbetalingDatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAanbetalingVoorNa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPrice.ResumeLayout(False)
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSenior.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChild.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerson.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQuadUse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTripleUse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSingleUse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpVertrekdagen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVertrekdagen.ResumeLayout(False)
        Me.grpVertrekdagen.PerformLayout()
        CType(Me.chkVertrekDagen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.txtMaxZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        CType(Me.chkActiefOp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl4.ResumeLayout(False)
        Me.GroupControl4.PerformLayout()
        CType(Me.txtMinZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpActief, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpActief.ResumeLayout(False)
        Me.grpActief.PerformLayout()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTijd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        CType(Me.gridAccommodatieKosten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAccommodatieKosten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupAccommodatie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupAccommodatie.ResumeLayout(False)
        CType(Me.chkOnlineBeschikbaar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCanCombine.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBeschikbaarEigenWebsite.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkToeslagIsPercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieStart.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieStart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieEinde.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActieEinde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtToeslag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNachtenVooraf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbRateCodes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SchedulerStorage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OmschrijvingenPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingenPanel.ResumeLayout(False)
        Me.OmschrijvingenPanel.PerformLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelOnlineOmschrijving, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOnlineOmschrijving.ResumeLayout(False)
        CType(Me.OnlineOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
