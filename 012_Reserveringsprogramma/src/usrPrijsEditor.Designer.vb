Partial Class usrPrijsEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.lblNaam = New DevExpress.XtraEditors.LabelControl()
        Me.grpPrijs = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.gridControlPrijzen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewPrijzen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.chkIsArrangementPrijs = New DevExpress.XtraEditors.CheckEdit()
        Me.txtAantalNachten = New DevExpress.XtraEditors.SpinEdit()
        Me.lblAantalNachten = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinAantalNachten = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMinNachten = New DevExpress.XtraEditors.LabelControl()
        Me.chkNoDiscounts = New DevExpress.XtraEditors.CheckEdit()
        Me.OmschrijvingPanel = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.chkPrijzen = New DevExpress.XtraEditors.CheckEdit()
        Me.txtPrijsMa = New DevExpress.XtraEditors.CalcEdit()
        Me.lblMa = New DevExpress.XtraEditors.LabelControl()
        Me.chkAankomstdagen = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.grpActief = New DevExpress.XtraEditors.GroupControl()
        Me.lblAankomstTijd = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.dtTijd = New DevExpress.XtraEditors.TimeEdit()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabAccObj = New DevExpress.XtraTab.XtraTabPage()
        Me.btnPrijzenInstellen = New DevExpress.XtraEditors.SimpleButton()
        Me.lblCorrectieStandaardgebruik = New DevExpress.XtraEditors.LabelControl()
        Me.txtCorrectieStandaardGebruikt = New DevExpress.XtraEditors.CalcEdit()
        Me.btnPrijzenOvernemenStandaardGebruik = New DevExpress.XtraEditors.SimpleButton()
        Me.ComboBoxEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtPrijsZo = New DevExpress.XtraEditors.CalcEdit()
        Me.lblZo = New DevExpress.XtraEditors.LabelControl()
        Me.txtPrijsZa = New DevExpress.XtraEditors.CalcEdit()
        Me.lblZa = New DevExpress.XtraEditors.LabelControl()
        Me.txtPrijsVr = New DevExpress.XtraEditors.CalcEdit()
        Me.lblVr = New DevExpress.XtraEditors.LabelControl()
        Me.txtPrijsDo = New DevExpress.XtraEditors.CalcEdit()
        Me.lblDo = New DevExpress.XtraEditors.LabelControl()
        Me.txtPrijsWo = New DevExpress.XtraEditors.CalcEdit()
        Me.lblWo = New DevExpress.XtraEditors.LabelControl()
        Me.txtPrijsDi = New DevExpress.XtraEditors.CalcEdit()
        Me.lblDi = New DevExpress.XtraEditors.LabelControl()
        Me.btnUitvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAanvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.lblGeselecteerdeRijen = New DevExpress.XtraEditors.LabelControl()
        Me.GridControlAccommodaties = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAccommodaties = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.lblJaar = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.GanttViewerPerJaar1 = New GanttViewerPerJaar()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.chkActiefOp = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.txtMaxZo = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxZa = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxVr = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxDo = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxWo = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxDi = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxMa = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.chkVertrekDagen = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.grpVertrekdagen = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.TimeEdit1 = New DevExpress.XtraEditors.TimeEdit()
        Me.chkUseDepartureDays = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpPrijs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrijs.SuspendLayout()
        CType(Me.gridControlPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsArrangementPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAantalNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinAantalNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNoDiscounts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingPanel.SuspendLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        CType(Me.chkPrijzen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijsMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpActief, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpActief.SuspendLayout()
        CType(Me.dtTijd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabAccObj.SuspendLayout()
        CType(Me.txtCorrectieStandaardGebruikt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijsZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijsZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijsVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijsDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijsWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijsDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.txtMinZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.chkActiefOp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.txtMaxZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVertrekDagen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpVertrekdagen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVertrekdagen.SuspendLayout()
        CType(Me.TimeEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUseDepartureDays.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(117, 30)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Size = New System.Drawing.Size(149, 20)
        Me.txtNaam.TabIndex = 1
        '
        'lblNaam
        '
        Me.lblNaam.Location = New System.Drawing.Point(15, 33)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Size = New System.Drawing.Size(31, 13)
        Me.lblNaam.TabIndex = 0
        Me.lblNaam.Text = "Naam:"
        '
        'grpPrijs
        '
        Me.grpPrijs.Controls.Add(Me.LabelControl10)
        Me.grpPrijs.Controls.Add(Me.gridControlPrijzen)
        Me.grpPrijs.Controls.Add(Me.chkIsArrangementPrijs)
        Me.grpPrijs.Controls.Add(Me.txtAantalNachten)
        Me.grpPrijs.Controls.Add(Me.lblAantalNachten)
        Me.grpPrijs.Controls.Add(Me.txtMinAantalNachten)
        Me.grpPrijs.Controls.Add(Me.lblMinNachten)
        Me.grpPrijs.Controls.Add(Me.lblNaam)
        Me.grpPrijs.Controls.Add(Me.txtNaam)
        Me.grpPrijs.Location = New System.Drawing.Point(3, 3)
        Me.grpPrijs.Name = "grpPrijs"
        Me.grpPrijs.Size = New System.Drawing.Size(443, 297)
        Me.grpPrijs.TabIndex = 0
        Me.grpPrijs.Text = "Prijs"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(14, 103)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl10.TabIndex = 15
        Me.LabelControl10.Text = "Periodes"
        '
        'gridControlPrijzen
        '
        Me.gridControlPrijzen.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gridControlPrijzen.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gridControlPrijzen.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.gridControlPrijzen.EmbeddedNavigator.Buttons.First.Visible = False
        Me.gridControlPrijzen.EmbeddedNavigator.Buttons.Last.Visible = False
        Me.gridControlPrijzen.EmbeddedNavigator.Buttons.Next.Visible = False
        Me.gridControlPrijzen.EmbeddedNavigator.Buttons.NextPage.Visible = False
        Me.gridControlPrijzen.EmbeddedNavigator.Buttons.Prev.Visible = False
        Me.gridControlPrijzen.EmbeddedNavigator.Buttons.PrevPage.Visible = False
        Me.gridControlPrijzen.Location = New System.Drawing.Point(118, 103)
        Me.gridControlPrijzen.MainView = Me.GridViewPrijzen
        Me.gridControlPrijzen.Name = "gridControlPrijzen"
        Me.gridControlPrijzen.Size = New System.Drawing.Size(318, 189)
        Me.gridControlPrijzen.TabIndex = 14
        Me.gridControlPrijzen.UseEmbeddedNavigator = True
        Me.gridControlPrijzen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewPrijzen})
        '
        'GridViewPrijzen
        '
        Me.GridViewPrijzen.DetailHeight = 239
        Me.GridViewPrijzen.FixedLineWidth = 1
        Me.GridViewPrijzen.GridControl = Me.gridControlPrijzen
        Me.GridViewPrijzen.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.GridViewPrijzen.Name = "GridViewPrijzen"
        Me.GridViewPrijzen.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewPrijzen.OptionsView.ShowGroupPanel = False
        Me.GridViewPrijzen.ScrollStyle = DevExpress.XtraGrid.Views.Grid.ScrollStyleFlags.LiveVertScroll
        '
        'chkIsArrangementPrijs
        '
        Me.chkIsArrangementPrijs.Location = New System.Drawing.Point(118, 76)
        Me.chkIsArrangementPrijs.Name = "chkIsArrangementPrijs"
        Me.chkIsArrangementPrijs.Properties.Caption = "Arrangementprijs"
        Me.chkIsArrangementPrijs.Size = New System.Drawing.Size(202, 20)
        Me.chkIsArrangementPrijs.TabIndex = 10
        '
        'txtAantalNachten
        '
        Me.txtAantalNachten.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAantalNachten.Location = New System.Drawing.Point(118, 53)
        Me.txtAantalNachten.Name = "txtAantalNachten"
        Me.txtAantalNachten.Size = New System.Drawing.Size(48, 20)
        Me.txtAantalNachten.TabIndex = 7
        '
        'lblAantalNachten
        '
        Me.lblAantalNachten.Location = New System.Drawing.Point(14, 55)
        Me.lblAantalNachten.Name = "lblAantalNachten"
        Me.lblAantalNachten.Size = New System.Drawing.Size(77, 13)
        Me.lblAantalNachten.TabIndex = 6
        Me.lblAantalNachten.Text = "Aantal nachten:"
        '
        'txtMinAantalNachten
        '
        Me.txtMinAantalNachten.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinAantalNachten.Location = New System.Drawing.Point(272, 53)
        Me.txtMinAantalNachten.Name = "txtMinAantalNachten"
        Me.txtMinAantalNachten.Size = New System.Drawing.Size(48, 20)
        Me.txtMinAantalNachten.TabIndex = 9
        '
        'lblMinNachten
        '
        Me.lblMinNachten.Location = New System.Drawing.Point(171, 55)
        Me.lblMinNachten.Name = "lblMinNachten"
        Me.lblMinNachten.Size = New System.Drawing.Size(99, 13)
        Me.lblMinNachten.TabIndex = 8
        Me.lblMinNachten.Text = "Min. aantal nachten:"
        '
        'chkNoDiscounts
        '
        Me.chkNoDiscounts.Location = New System.Drawing.Point(989, 281)
        Me.chkNoDiscounts.Name = "chkNoDiscounts"
        Me.chkNoDiscounts.Properties.Caption = "Uitsluiten voor acties (alleen bij % korting)"
        Me.chkNoDiscounts.Size = New System.Drawing.Size(240, 20)
        Me.chkNoDiscounts.TabIndex = 16
        '
        'OmschrijvingPanel
        '
        Me.OmschrijvingPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.OmschrijvingPanel.Controls.Add(Me.LabelControl13)
        Me.OmschrijvingPanel.Controls.Add(Me.txtOmschrijving)
        Me.OmschrijvingPanel.Location = New System.Drawing.Point(462, 212)
        Me.OmschrijvingPanel.Name = "OmschrijvingPanel"
        Me.OmschrijvingPanel.Size = New System.Drawing.Size(338, 32)
        Me.OmschrijvingPanel.TabIndex = 13
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(4, 6)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl13.TabIndex = 6
        Me.LabelControl13.Text = "Omschrijving:"
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Location = New System.Drawing.Point(106, 6)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Properties.MaxLength = 255
        Me.txtOmschrijving.Size = New System.Drawing.Size(223, 20)
        Me.txtOmschrijving.TabIndex = 0
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(452, 215)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage5
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(352, 85)
        Me.tabOmschrijvingen.TabIndex = 12
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage5})
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(350, 60)
        Me.XtraTabPage5.Text = "Nederland"
        '
        'chkPrijzen
        '
        Me.chkPrijzen.Location = New System.Drawing.Point(281, 6)
        Me.chkPrijzen.Name = "chkPrijzen"
        Me.chkPrijzen.Properties.Caption = "Acc. prijzen meewijzigen"
        Me.chkPrijzen.Size = New System.Drawing.Size(210, 20)
        Me.chkPrijzen.TabIndex = 11
        '
        'txtPrijsMa
        '
        Me.txtPrijsMa.Location = New System.Drawing.Point(528, 54)
        Me.txtPrijsMa.Name = "txtPrijsMa"
        Me.txtPrijsMa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijsMa.Size = New System.Drawing.Size(68, 20)
        Me.txtPrijsMa.TabIndex = 1
        '
        'lblMa
        '
        Me.lblMa.Location = New System.Drawing.Point(529, 39)
        Me.lblMa.Name = "lblMa"
        Me.lblMa.Size = New System.Drawing.Size(18, 13)
        Me.lblMa.TabIndex = 12
        Me.lblMa.Text = "Ma:"
        '
        'chkAankomstdagen
        '
        Me.chkAankomstdagen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAankomstdagen.CheckOnClick = True
        Me.chkAankomstdagen.Location = New System.Drawing.Point(9, 33)
        Me.chkAankomstdagen.Name = "chkAankomstdagen"
        Me.chkAankomstdagen.Size = New System.Drawing.Size(159, 170)
        Me.chkAankomstdagen.TabIndex = 0
        '
        'grpActief
        '
        Me.grpActief.Controls.Add(Me.chkAankomstdagen)
        Me.grpActief.Controls.Add(Me.lblAankomstTijd)
        Me.grpActief.Controls.Add(Me.LabelControl8)
        Me.grpActief.Controls.Add(Me.dtTijd)
        Me.grpActief.Location = New System.Drawing.Point(631, 3)
        Me.grpActief.Name = "grpActief"
        Me.grpActief.Size = New System.Drawing.Size(173, 206)
        Me.grpActief.TabIndex = 2
        Me.grpActief.Text = "Aankomst op"
        '
        'lblAankomstTijd
        '
        Me.lblAankomstTijd.Location = New System.Drawing.Point(17, 185)
        Me.lblAankomstTijd.Name = "lblAankomstTijd"
        Me.lblAankomstTijd.Size = New System.Drawing.Size(21, 13)
        Me.lblAankomstTijd.TabIndex = 7
        Me.lblAankomstTijd.Text = "Tijd:"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(10, 254)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl8.TabIndex = 5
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
        Me.dtTijd.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.dtTijd.Properties.Mask.EditMask = "d"
        Me.dtTijd.Size = New System.Drawing.Size(124, 20)
        Me.dtTijd.TabIndex = 6
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 306)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabAccObj
        Me.XtraTabControl1.Size = New System.Drawing.Size(1286, 363)
        Me.XtraTabControl1.TabIndex = 4
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabAccObj, Me.XtraTabPage1})
        '
        'tabAccObj
        '
        Me.tabAccObj.Controls.Add(Me.btnPrijzenInstellen)
        Me.tabAccObj.Controls.Add(Me.lblCorrectieStandaardgebruik)
        Me.tabAccObj.Controls.Add(Me.txtCorrectieStandaardGebruikt)
        Me.tabAccObj.Controls.Add(Me.btnPrijzenOvernemenStandaardGebruik)
        Me.tabAccObj.Controls.Add(Me.ComboBoxEdit1)
        Me.tabAccObj.Controls.Add(Me.txtPrijsZo)
        Me.tabAccObj.Controls.Add(Me.lblZo)
        Me.tabAccObj.Controls.Add(Me.txtPrijsZa)
        Me.tabAccObj.Controls.Add(Me.lblZa)
        Me.tabAccObj.Controls.Add(Me.txtPrijsVr)
        Me.tabAccObj.Controls.Add(Me.lblVr)
        Me.tabAccObj.Controls.Add(Me.txtPrijsDo)
        Me.tabAccObj.Controls.Add(Me.lblDo)
        Me.tabAccObj.Controls.Add(Me.txtPrijsWo)
        Me.tabAccObj.Controls.Add(Me.lblWo)
        Me.tabAccObj.Controls.Add(Me.txtPrijsDi)
        Me.tabAccObj.Controls.Add(Me.lblDi)
        Me.tabAccObj.Controls.Add(Me.chkPrijzen)
        Me.tabAccObj.Controls.Add(Me.btnUitvinken)
        Me.tabAccObj.Controls.Add(Me.btnAanvinken)
        Me.tabAccObj.Controls.Add(Me.txtPrijsMa)
        Me.tabAccObj.Controls.Add(Me.lblMa)
        Me.tabAccObj.Controls.Add(Me.lblGeselecteerdeRijen)
        Me.tabAccObj.Controls.Add(Me.GridControlAccommodaties)
        Me.tabAccObj.Name = "tabAccObj"
        Me.tabAccObj.Size = New System.Drawing.Size(1284, 338)
        Me.tabAccObj.Text = "Accommodaties"
        '
        'btnPrijzenInstellen
        '
        Me.btnPrijzenInstellen.Location = New System.Drawing.Point(1059, 6)
        Me.btnPrijzenInstellen.Name = "btnPrijzenInstellen"
        Me.btnPrijzenInstellen.Size = New System.Drawing.Size(79, 19)
        Me.btnPrijzenInstellen.TabIndex = 23
        Me.btnPrijzenInstellen.Text = "Instellen"
        Me.btnPrijzenInstellen.Visible = False
        '
        'lblCorrectieStandaardgebruik
        '
        Me.lblCorrectieStandaardgebruik.Location = New System.Drawing.Point(690, 8)
        Me.lblCorrectieStandaardgebruik.Name = "lblCorrectieStandaardgebruik"
        Me.lblCorrectieStandaardgebruik.Size = New System.Drawing.Size(48, 13)
        Me.lblCorrectieStandaardgebruik.TabIndex = 22
        Me.lblCorrectieStandaardgebruik.Text = "Correctie:"
        Me.lblCorrectieStandaardgebruik.Visible = False
        '
        'txtCorrectieStandaardGebruikt
        '
        Me.txtCorrectieStandaardGebruikt.Location = New System.Drawing.Point(741, 5)
        Me.txtCorrectieStandaardGebruikt.Name = "txtCorrectieStandaardGebruikt"
        Me.txtCorrectieStandaardGebruikt.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtCorrectieStandaardGebruikt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCorrectieStandaardGebruikt.Size = New System.Drawing.Size(68, 20)
        Me.txtCorrectieStandaardGebruikt.TabIndex = 21
        Me.txtCorrectieStandaardGebruikt.Visible = False
        '
        'btnPrijzenOvernemenStandaardGebruik
        '
        Me.btnPrijzenOvernemenStandaardGebruik.Location = New System.Drawing.Point(824, 5)
        Me.btnPrijzenOvernemenStandaardGebruik.Name = "btnPrijzenOvernemenStandaardGebruik"
        Me.btnPrijzenOvernemenStandaardGebruik.Size = New System.Drawing.Size(230, 19)
        Me.btnPrijzenOvernemenStandaardGebruik.TabIndex = 20
        Me.btnPrijzenOvernemenStandaardGebruik.Text = "Prijzen overnemen van standaard gebruik"
        Me.btnPrijzenOvernemenStandaardGebruik.Visible = False
        '
        'ComboBoxEdit1
        '
        Me.ComboBoxEdit1.Location = New System.Drawing.Point(528, 5)
        Me.ComboBoxEdit1.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit1.Size = New System.Drawing.Size(142, 20)
        Me.ComboBoxEdit1.TabIndex = 19
        '
        'txtPrijsZo
        '
        Me.txtPrijsZo.Location = New System.Drawing.Point(972, 54)
        Me.txtPrijsZo.Name = "txtPrijsZo"
        Me.txtPrijsZo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijsZo.Size = New System.Drawing.Size(68, 20)
        Me.txtPrijsZo.TabIndex = 7
        '
        'lblZo
        '
        Me.lblZo.Location = New System.Drawing.Point(973, 39)
        Me.lblZo.Name = "lblZo"
        Me.lblZo.Size = New System.Drawing.Size(18, 13)
        Me.lblZo.TabIndex = 18
        Me.lblZo.Text = "Ma:"
        '
        'txtPrijsZa
        '
        Me.txtPrijsZa.Location = New System.Drawing.Point(898, 54)
        Me.txtPrijsZa.Name = "txtPrijsZa"
        Me.txtPrijsZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijsZa.Size = New System.Drawing.Size(68, 20)
        Me.txtPrijsZa.TabIndex = 6
        '
        'lblZa
        '
        Me.lblZa.Location = New System.Drawing.Point(899, 39)
        Me.lblZa.Name = "lblZa"
        Me.lblZa.Size = New System.Drawing.Size(18, 13)
        Me.lblZa.TabIndex = 17
        Me.lblZa.Text = "Ma:"
        '
        'txtPrijsVr
        '
        Me.txtPrijsVr.Location = New System.Drawing.Point(824, 54)
        Me.txtPrijsVr.Name = "txtPrijsVr"
        Me.txtPrijsVr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijsVr.Size = New System.Drawing.Size(68, 20)
        Me.txtPrijsVr.TabIndex = 5
        '
        'lblVr
        '
        Me.lblVr.Location = New System.Drawing.Point(825, 39)
        Me.lblVr.Name = "lblVr"
        Me.lblVr.Size = New System.Drawing.Size(18, 13)
        Me.lblVr.TabIndex = 16
        Me.lblVr.Text = "Ma:"
        '
        'txtPrijsDo
        '
        Me.txtPrijsDo.Location = New System.Drawing.Point(750, 54)
        Me.txtPrijsDo.Name = "txtPrijsDo"
        Me.txtPrijsDo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijsDo.Size = New System.Drawing.Size(68, 20)
        Me.txtPrijsDo.TabIndex = 4
        '
        'lblDo
        '
        Me.lblDo.Location = New System.Drawing.Point(751, 39)
        Me.lblDo.Name = "lblDo"
        Me.lblDo.Size = New System.Drawing.Size(18, 13)
        Me.lblDo.TabIndex = 15
        Me.lblDo.Text = "Ma:"
        '
        'txtPrijsWo
        '
        Me.txtPrijsWo.Location = New System.Drawing.Point(676, 54)
        Me.txtPrijsWo.Name = "txtPrijsWo"
        Me.txtPrijsWo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijsWo.Size = New System.Drawing.Size(68, 20)
        Me.txtPrijsWo.TabIndex = 3
        '
        'lblWo
        '
        Me.lblWo.Location = New System.Drawing.Point(677, 39)
        Me.lblWo.Name = "lblWo"
        Me.lblWo.Size = New System.Drawing.Size(18, 13)
        Me.lblWo.TabIndex = 14
        Me.lblWo.Text = "Ma:"
        '
        'txtPrijsDi
        '
        Me.txtPrijsDi.Location = New System.Drawing.Point(602, 54)
        Me.txtPrijsDi.Name = "txtPrijsDi"
        Me.txtPrijsDi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijsDi.Size = New System.Drawing.Size(68, 20)
        Me.txtPrijsDi.TabIndex = 2
        '
        'lblDi
        '
        Me.lblDi.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.lblDi.Appearance.Options.UseBackColor = True
        Me.lblDi.Location = New System.Drawing.Point(603, 39)
        Me.lblDi.Name = "lblDi"
        Me.lblDi.Size = New System.Drawing.Size(18, 13)
        Me.lblDi.TabIndex = 13
        Me.lblDi.Text = "Ma:"
        '
        'btnUitvinken
        '
        Me.btnUitvinken.Location = New System.Drawing.Point(195, 4)
        Me.btnUitvinken.Name = "btnUitvinken"
        Me.btnUitvinken.Size = New System.Drawing.Size(75, 23)
        Me.btnUitvinken.TabIndex = 10
        Me.btnUitvinken.Text = "Uitvinken"
        '
        'btnAanvinken
        '
        Me.btnAanvinken.Location = New System.Drawing.Point(114, 4)
        Me.btnAanvinken.Name = "btnAanvinken"
        Me.btnAanvinken.Size = New System.Drawing.Size(75, 23)
        Me.btnAanvinken.TabIndex = 9
        Me.btnAanvinken.Text = "Aanvinken"
        '
        'lblGeselecteerdeRijen
        '
        Me.lblGeselecteerdeRijen.Location = New System.Drawing.Point(11, 9)
        Me.lblGeselecteerdeRijen.Name = "lblGeselecteerdeRijen"
        Me.lblGeselecteerdeRijen.Size = New System.Drawing.Size(97, 13)
        Me.lblGeselecteerdeRijen.TabIndex = 8
        Me.lblGeselecteerdeRijen.Text = "Geselecteerde rijen:"
        '
        'GridControlAccommodaties
        '
        Me.GridControlAccommodaties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlAccommodaties.Location = New System.Drawing.Point(0, 33)
        Me.GridControlAccommodaties.MainView = Me.GridViewAccommodaties
        Me.GridControlAccommodaties.Name = "GridControlAccommodaties"
        Me.GridControlAccommodaties.Size = New System.Drawing.Size(1280, 302)
        Me.GridControlAccommodaties.TabIndex = 0
        Me.GridControlAccommodaties.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAccommodaties})
        '
        'GridViewAccommodaties
        '
        Me.GridViewAccommodaties.DetailHeight = 239
        Me.GridViewAccommodaties.FixedLineWidth = 1
        Me.GridViewAccommodaties.GridControl = Me.GridControlAccommodaties
        Me.GridViewAccommodaties.Name = "GridViewAccommodaties"
        Me.GridViewAccommodaties.OptionsFind.AlwaysVisible = True
        Me.GridViewAccommodaties.OptionsSelection.MultiSelect = True
        Me.GridViewAccommodaties.OptionsView.ColumnAutoWidth = False
        Me.GridViewAccommodaties.OptionsView.ShowGroupPanel = False
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.lblJaar)
        Me.XtraTabPage1.Controls.Add(Me.SimpleButton2)
        Me.XtraTabPage1.Controls.Add(Me.SimpleButton1)
        Me.XtraTabPage1.Controls.Add(Me.GanttViewerPerJaar1)
        Me.XtraTabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1284, 324)
        Me.XtraTabPage1.Text = "Prijsperiodes"
        '
        'lblJaar
        '
        Me.lblJaar.Location = New System.Drawing.Point(73, 8)
        Me.lblJaar.Name = "lblJaar"
        Me.lblJaar.Size = New System.Drawing.Size(0, 13)
        Me.lblJaar.TabIndex = 16
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(37, 3)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(30, 23)
        Me.SimpleButton2.TabIndex = 2
        Me.SimpleButton2.Text = ">"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(5, 3)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(26, 23)
        Me.SimpleButton1.TabIndex = 1
        Me.SimpleButton1.Text = "<"
        '
        'GanttViewerPerJaar1
        '
        Me.GanttViewerPerJaar1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GanttViewerPerJaar1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GanttViewerPerJaar1.Appearance.Options.UseBackColor = True
        Me.GanttViewerPerJaar1.DrawText = False
        Me.GanttViewerPerJaar1.IsReadOnly = False
        Me.GanttViewerPerJaar1.Location = New System.Drawing.Point(0, 31)
        Me.GanttViewerPerJaar1.Margin = New System.Windows.Forms.Padding(2)
        Me.GanttViewerPerJaar1.Name = "GanttViewerPerJaar1"
        Me.GanttViewerPerJaar1.Overgang = Overgang.OpDeDag
        Me.GanttViewerPerJaar1.Size = New System.Drawing.Size(1272, 280)
        Me.GanttViewerPerJaar1.TabIndex = 0
        Me.GanttViewerPerJaar1.Year = 2018
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.txtMinZo)
        Me.GroupControl3.Controls.Add(Me.lblMinZondag)
        Me.GroupControl3.Controls.Add(Me.txtMinZa)
        Me.GroupControl3.Controls.Add(Me.lblMinZaterdag)
        Me.GroupControl3.Controls.Add(Me.txtMinVr)
        Me.GroupControl3.Controls.Add(Me.lblMinVrijdag)
        Me.GroupControl3.Controls.Add(Me.txtMinDo)
        Me.GroupControl3.Controls.Add(Me.lblMinDonderdag)
        Me.GroupControl3.Controls.Add(Me.txtMinWo)
        Me.GroupControl3.Controls.Add(Me.lblMinWoensdag)
        Me.GroupControl3.Controls.Add(Me.txtMinDi)
        Me.GroupControl3.Controls.Add(Me.lblMinDinsdag)
        Me.GroupControl3.Controls.Add(Me.txtMinMa)
        Me.GroupControl3.Controls.Add(Me.lblMinMaandag)
        Me.GroupControl3.Location = New System.Drawing.Point(989, 3)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(142, 270)
        Me.GroupControl3.TabIndex = 3
        Me.GroupControl3.Text = "Minimumstay"
        '
        'txtMinZo
        '
        Me.txtMinZo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinZo.Location = New System.Drawing.Point(59, 189)
        Me.txtMinZo.Name = "txtMinZo"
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
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Controls.Add(Me.chkActiefOp)
        Me.GroupControl1.Location = New System.Drawing.Point(452, 3)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(173, 206)
        Me.GroupControl1.TabIndex = 1
        Me.GroupControl1.Text = "Actief op"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(10, 254)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl2.TabIndex = 5
        '
        'chkActiefOp
        '
        Me.chkActiefOp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkActiefOp.CheckOnClick = True
        Me.chkActiefOp.Location = New System.Drawing.Point(9, 33)
        Me.chkActiefOp.Name = "chkActiefOp"
        Me.chkActiefOp.Size = New System.Drawing.Size(159, 166)
        Me.chkActiefOp.TabIndex = 0
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.txtMaxZo)
        Me.GroupControl2.Controls.Add(Me.LabelControl1)
        Me.GroupControl2.Controls.Add(Me.txtMaxZa)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Controls.Add(Me.txtMaxVr)
        Me.GroupControl2.Controls.Add(Me.LabelControl4)
        Me.GroupControl2.Controls.Add(Me.txtMaxDo)
        Me.GroupControl2.Controls.Add(Me.LabelControl5)
        Me.GroupControl2.Controls.Add(Me.txtMaxWo)
        Me.GroupControl2.Controls.Add(Me.LabelControl6)
        Me.GroupControl2.Controls.Add(Me.txtMaxDi)
        Me.GroupControl2.Controls.Add(Me.LabelControl7)
        Me.GroupControl2.Controls.Add(Me.txtMaxMa)
        Me.GroupControl2.Controls.Add(Me.LabelControl9)
        Me.GroupControl2.Location = New System.Drawing.Point(1137, 3)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(141, 270)
        Me.GroupControl2.TabIndex = 21
        Me.GroupControl2.Text = "Maxstay"
        '
        'txtMaxZo
        '
        Me.txtMaxZo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxZo.Location = New System.Drawing.Point(59, 189)
        Me.txtMaxZo.Name = "txtMaxZo"
        Me.txtMaxZo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxZo.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxZo.TabIndex = 6
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(7, 189)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(16, 13)
        Me.LabelControl1.TabIndex = 20
        Me.LabelControl1.Text = "Zo."
        '
        'txtMaxZa
        '
        Me.txtMaxZa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxZa.Location = New System.Drawing.Point(59, 163)
        Me.txtMaxZa.Name = "txtMaxZa"
        Me.txtMaxZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxZa.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxZa.TabIndex = 5
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(7, 163)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(16, 13)
        Me.LabelControl3.TabIndex = 18
        Me.LabelControl3.Text = "Za."
        '
        'txtMaxVr
        '
        Me.txtMaxVr.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxVr.Location = New System.Drawing.Point(59, 137)
        Me.txtMaxVr.Name = "txtMaxVr"
        Me.txtMaxVr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxVr.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxVr.TabIndex = 4
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(7, 137)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(14, 13)
        Me.LabelControl4.TabIndex = 16
        Me.LabelControl4.Text = "Vr."
        '
        'txtMaxDo
        '
        Me.txtMaxDo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxDo.Location = New System.Drawing.Point(59, 111)
        Me.txtMaxDo.Name = "txtMaxDo"
        Me.txtMaxDo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxDo.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxDo.TabIndex = 3
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(7, 111)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl5.TabIndex = 14
        Me.LabelControl5.Text = "Do."
        '
        'txtMaxWo
        '
        Me.txtMaxWo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxWo.Location = New System.Drawing.Point(59, 85)
        Me.txtMaxWo.Name = "txtMaxWo"
        Me.txtMaxWo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxWo.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxWo.TabIndex = 2
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(7, 85)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(20, 13)
        Me.LabelControl6.TabIndex = 12
        Me.LabelControl6.Text = "Wo."
        '
        'txtMaxDi
        '
        Me.txtMaxDi.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxDi.Location = New System.Drawing.Point(59, 59)
        Me.txtMaxDi.Name = "txtMaxDi"
        Me.txtMaxDi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxDi.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxDi.TabIndex = 1
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(7, 59)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(13, 13)
        Me.LabelControl7.TabIndex = 10
        Me.LabelControl7.Text = "Di."
        '
        'txtMaxMa
        '
        Me.txtMaxMa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxMa.Location = New System.Drawing.Point(59, 33)
        Me.txtMaxMa.Name = "txtMaxMa"
        Me.txtMaxMa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxMa.Size = New System.Drawing.Size(58, 20)
        Me.txtMaxMa.TabIndex = 0
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(7, 33)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(18, 13)
        Me.LabelControl9.TabIndex = 8
        Me.LabelControl9.Text = "Ma."
        '
        'chkVertrekDagen
        '
        Me.chkVertrekDagen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkVertrekDagen.CheckOnClick = True
        Me.chkVertrekDagen.Location = New System.Drawing.Point(9, 33)
        Me.chkVertrekDagen.Name = "chkVertrekDagen"
        Me.chkVertrekDagen.Size = New System.Drawing.Size(159, 170)
        Me.chkVertrekDagen.TabIndex = 0
        '
        'grpVertrekdagen
        '
        Me.grpVertrekdagen.Controls.Add(Me.chkVertrekDagen)
        Me.grpVertrekdagen.Controls.Add(Me.LabelControl11)
        Me.grpVertrekdagen.Controls.Add(Me.LabelControl12)
        Me.grpVertrekdagen.Controls.Add(Me.TimeEdit1)
        Me.grpVertrekdagen.Location = New System.Drawing.Point(810, 3)
        Me.grpVertrekdagen.Name = "grpVertrekdagen"
        Me.grpVertrekdagen.Size = New System.Drawing.Size(173, 206)
        Me.grpVertrekdagen.TabIndex = 8
        Me.grpVertrekdagen.Text = "Vertrek op"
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
        Me.TimeEdit1.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.TimeEdit1.Properties.Mask.EditMask = "d"
        Me.TimeEdit1.Size = New System.Drawing.Size(124, 20)
        Me.TimeEdit1.TabIndex = 6
        '
        'chkUseDepartureDays
        '
        Me.chkUseDepartureDays.Location = New System.Drawing.Point(810, 213)
        Me.chkUseDepartureDays.Name = "chkUseDepartureDays"
        Me.chkUseDepartureDays.Properties.Caption = "Gebruik vertrekdagen"
        Me.chkUseDepartureDays.Size = New System.Drawing.Size(173, 20)
        Me.chkUseDepartureDays.TabIndex = 22
        '
        'usrPrijsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkUseDepartureDays)
        Me.Controls.Add(Me.grpVertrekdagen)
        Me.Controls.Add(Me.chkNoDiscounts)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.OmschrijvingPanel)
        Me.Controls.Add(Me.GroupControl3)
        Me.Controls.Add(Me.tabOmschrijvingen)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.grpActief)
        Me.Controls.Add(Me.grpPrijs)
        Me.Name = "usrPrijsEditor"
        Me.Size = New System.Drawing.Size(1292, 672)
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpPrijs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrijs.ResumeLayout(False)
        Me.grpPrijs.PerformLayout()
        CType(Me.gridControlPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsArrangementPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAantalNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinAantalNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNoDiscounts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingPanel.ResumeLayout(False)
        Me.OmschrijvingPanel.PerformLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        CType(Me.chkPrijzen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijsMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpActief, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpActief.ResumeLayout(False)
        Me.grpActief.PerformLayout()
        CType(Me.dtTijd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabAccObj.ResumeLayout(False)
        Me.tabAccObj.PerformLayout()
        CType(Me.txtCorrectieStandaardGebruikt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijsZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijsZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijsVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijsDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijsWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijsDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        CType(Me.txtMinZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.chkActiefOp, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.chkVertrekDagen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpVertrekdagen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVertrekdagen.ResumeLayout(False)
        Me.grpVertrekdagen.PerformLayout()
        CType(Me.TimeEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUseDepartureDays.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grpPrijs As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents gridControlPrijzen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewPrijzen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkIsArrangementPrijs As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtAantalNachten As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblAantalNachten As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinAantalNachten As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinNachten As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkNoDiscounts As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents OmschrijvingPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtOmschrijving As DevExpress.XtraEditors.TextEdit
    Friend WithEvents tabOmschrijvingen As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage5 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents chkPrijzen As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtPrijsMa As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblMa As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkAankomstdagen As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents grpActief As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblAankomstTijd As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtTijd As DevExpress.XtraEditors.TimeEdit

    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabAccObj As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btnPrijzenInstellen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblCorrectieStandaardgebruik As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCorrectieStandaardGebruikt As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents btnPrijzenOvernemenStandaardGebruik As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ComboBoxEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtPrijsZo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblZo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPrijsZa As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblZa As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPrijsVr As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblVr As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPrijsDo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblDo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPrijsWo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblWo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPrijsDi As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblDi As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnUitvinken As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAanvinken As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblGeselecteerdeRijen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridControlAccommodaties As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAccommodaties As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents lblJaar As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GanttViewerPerJaar1 As GanttViewerPerJaar
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtMinZo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinZondag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinZa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinZaterdag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinVr As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinVrijdag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinDo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinDonderdag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinWo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinWoensdag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinDi As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinDinsdag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinMa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinMaandag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkActiefOp As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtMaxZo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMaxZa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMaxVr As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMaxDo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMaxWo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMaxDi As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMaxMa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkVertrekDagen As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents grpVertrekdagen As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TimeEdit1 As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents chkUseDepartureDays As DevExpress.XtraEditors.CheckEdit
End Class
