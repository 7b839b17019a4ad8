Imports System.ComponentModel

Partial Class usrKostenEditor
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrKostenEditor))
        Me.pnlMain = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabPrijsinformatie = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.lblPerXDaysSecondDay = New DevExpress.XtraEditors.LabelControl()
        Me.lblPerXDaysFirstDay = New DevExpress.XtraEditors.LabelControl()
        Me.txtPerXDaysSecondDay = New DevExpress.XtraEditors.SpinEdit()
        Me.txtPerXDaysFirstDay = New DevExpress.XtraEditors.SpinEdit()
        Me.cmbPrijsMin = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtPrijsMin = New DevExpress.XtraEditors.CalcEdit()
        Me.chkMin = New DevExpress.XtraEditors.CheckEdit()
        Me.lblXNachten = New DevExpress.XtraEditors.LabelControl()
        Me.txtXNachten = New DevExpress.XtraEditors.SpinEdit()
        Me.cmbPrijsMax = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtPrijsMax = New DevExpress.XtraEditors.CalcEdit()
        Me.chkMax = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtEenheid = New DevExpress.XtraEditors.TextEdit()
        Me.lblPrijsInclusiefBtw = New DevExpress.XtraEditors.LabelControl()
        Me.cmbPrijsSoort = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtPrijsInclusief = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbBtwPercentage = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtLeeftijdgroepen = New DevExpress.XtraEditors.TokenEdit()
        Me.tabPrijzen = New DevExpress.XtraTab.XtraTabPage()
        Me.gridControlPrijzen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewPrijzen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabInstellingen = New DevExpress.XtraTab.XtraTabPage()
        Me.btnUitsluiting = New DevExpress.XtraEditors.SimpleButton()
        Me.txtExpression = New DevExpress.XtraEditors.MemoEdit()
        Me.lblNumberofFreeItems = New DevExpress.XtraEditors.LabelControl()
        Me.txtNumberOfFreeItems = New DevExpress.XtraEditors.TextEdit()
        Me.chkPayOnArrival = New DevExpress.XtraEditors.CheckEdit()
        Me.chkUitgeschakeld = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.chkKortingMeenemen = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMaxAantal = New DevExpress.XtraEditors.SpinEdit()
        Me.chkVolgensAnnuleringsPercentage = New DevExpress.XtraEditors.CheckEdit()
        Me.lblAantalcorrectie = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVoorraad = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAantalbepaling = New DevExpress.XtraEditors.TextEdit()
        Me.txtRegelnummer = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.chkTeruggaveBijAnnuleren = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOnlineTeBoeken = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAltijdToevoegen = New DevExpress.XtraEditors.CheckEdit()
        Me.cmbGroup = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtChannelID = New DevExpress.XtraEditors.TextEdit()
        Me.tabAfbeelding = New DevExpress.XtraTab.XtraTabPage()
        Me.btnAfbeeldingVerwijderen = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAfbeeldingLaden = New DevExpress.XtraEditors.SimpleButton()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.tabKeyplan = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbKeyplanType = New DevExpress.XtraEditors.LookUpEdit()
        Me.tabSmartHOTEL = New DevExpress.XtraTab.XtraTabPage()
        Me.tabGeavanceerd = New DevExpress.XtraTab.XtraTabPage()
        Me.lblWarningExcludeFromInvoice = New DevExpress.XtraEditors.LabelControl()
        Me.chkUitsluitenVanFactuur = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.chkIsOptionalForOwner = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOmzetEigenaar = New DevExpress.XtraEditors.CheckEdit()
        Me.cmbBeschikbaarOp = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkCanSpecifyDate = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAankomstVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAankomstTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.chkTouroperatorProvisieBerekenen = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbGrootboekrekeningen = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbInbegrepenBijHuur = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.chkBijHuurTellen = New DevExpress.XtraEditors.CheckEdit()
        Me.txtSpecificatiecode = New DevExpress.XtraEditors.TextEdit()
        Me.chkInclusief = New DevExpress.XtraEditors.CheckEdit()
        Me.chkCalculateFullperiod = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.chkProvisieBerekenen = New DevExpress.XtraEditors.CheckEdit()
        Me.txtKortingEigenaren = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabControl2 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.btnUitvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAanvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.lblGeselecteerdeRijen = New DevExpress.XtraEditors.LabelControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.txtMemo = New System.Windows.Forms.RichTextBox()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.OmschrijvingPanel = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBeschrijving = New DevExpress.XtraEditors.MemoEdit()
        Me.txtChannelcodes = New DevExpress.XtraEditors.TokenEdit()
        Me.txtCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.lblGrootboekOmschrijving = New DevExpress.XtraEditors.LabelControl()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabPrijsinformatie.SuspendLayout()
        CType(Me.txtPerXDaysSecondDay.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerXDaysFirstDay.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPrijsMin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijsMin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtXNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPrijsMax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijsMax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEenheid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPrijsSoort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrijsInclusief.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBtwPercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLeeftijdgroepen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPrijzen.SuspendLayout()
        CType(Me.gridControlPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabInstellingen.SuspendLayout()
        CType(Me.txtExpression.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumberOfFreeItems.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPayOnArrival.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUitgeschakeld.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkKortingMeenemen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVolgensAnnuleringsPercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVoorraad.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAantalbepaling.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRegelnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTeruggaveBijAnnuleren.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOnlineTeBoeken.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAltijdToevoegen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChannelID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAfbeelding.SuspendLayout()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabKeyplan.SuspendLayout()
        CType(Me.cmbKeyplanType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGeavanceerd.SuspendLayout()
        CType(Me.chkUitsluitenVanFactuur.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsOptionalForOwner.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOmzetEigenaar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBeschikbaarOp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCanSpecifyDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAankomstTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTouroperatorProvisieBerekenen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGrootboekrekeningen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbInbegrepenBijHuur.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBijHuurTellen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpecificatiecode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInclusief.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCalculateFullperiod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkProvisieBerekenen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKortingEigenaren.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl2.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingPanel.SuspendLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBeschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChannelcodes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlMain.Controls.Add(Me.XtraTabControl1)
        Me.pnlMain.Controls.Add(Me.XtraTabControl2)
        Me.pnlMain.Controls.Add(Me.GroupControl1)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1183, 622)
        Me.pnlMain.TabIndex = 0
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(387, 6)
        Me.XtraTabControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabPrijsinformatie
        Me.XtraTabControl1.Size = New System.Drawing.Size(788, 276)
        Me.XtraTabControl1.TabIndex = 8
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabPrijsinformatie, Me.tabPrijzen, Me.tabInstellingen, Me.tabAfbeelding, Me.tabKeyplan, Me.tabSmartHOTEL, Me.tabGeavanceerd})
        '
        'tabPrijsinformatie
        '
        Me.tabPrijsinformatie.Controls.Add(Me.LabelControl20)
        Me.tabPrijsinformatie.Controls.Add(Me.lblPerXDaysSecondDay)
        Me.tabPrijsinformatie.Controls.Add(Me.lblPerXDaysFirstDay)
        Me.tabPrijsinformatie.Controls.Add(Me.txtPerXDaysSecondDay)
        Me.tabPrijsinformatie.Controls.Add(Me.txtPerXDaysFirstDay)
        Me.tabPrijsinformatie.Controls.Add(Me.cmbPrijsMin)
        Me.tabPrijsinformatie.Controls.Add(Me.txtPrijsMin)
        Me.tabPrijsinformatie.Controls.Add(Me.chkMin)
        Me.tabPrijsinformatie.Controls.Add(Me.lblXNachten)
        Me.tabPrijsinformatie.Controls.Add(Me.txtXNachten)
        Me.tabPrijsinformatie.Controls.Add(Me.cmbPrijsMax)
        Me.tabPrijsinformatie.Controls.Add(Me.txtPrijsMax)
        Me.tabPrijsinformatie.Controls.Add(Me.chkMax)
        Me.tabPrijsinformatie.Controls.Add(Me.LabelControl4)
        Me.tabPrijsinformatie.Controls.Add(Me.txtEenheid)
        Me.tabPrijsinformatie.Controls.Add(Me.lblPrijsInclusiefBtw)
        Me.tabPrijsinformatie.Controls.Add(Me.cmbPrijsSoort)
        Me.tabPrijsinformatie.Controls.Add(Me.txtPrijsInclusief)
        Me.tabPrijsinformatie.Controls.Add(Me.LabelControl1)
        Me.tabPrijsinformatie.Controls.Add(Me.cmbBtwPercentage)
        Me.tabPrijsinformatie.Controls.Add(Me.txtLeeftijdgroepen)
        Me.tabPrijsinformatie.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabPrijsinformatie.Name = "tabPrijsinformatie"
        Me.tabPrijsinformatie.Size = New System.Drawing.Size(786, 251)
        Me.tabPrijsinformatie.Text = "Prijsinformatie"
        '
        'LabelControl20
        '
        Me.LabelControl20.Location = New System.Drawing.Point(695, 52)
        Me.LabelControl20.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(31, 13)
        Me.LabelControl20.TabIndex = 33
        Me.LabelControl20.Text = "Dagen"
        '
        'lblPerXDaysSecondDay
        '
        Me.lblPerXDaysSecondDay.Location = New System.Drawing.Point(588, 8)
        Me.lblPerXDaysSecondDay.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblPerXDaysSecondDay.Name = "lblPerXDaysSecondDay"
        Me.lblPerXDaysSecondDay.Size = New System.Drawing.Size(36, 26)
        Me.lblPerXDaysSecondDay.TabIndex = 32
        Me.lblPerXDaysSecondDay.Text = "tweede" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "op dag" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblPerXDaysFirstDay
        '
        Me.lblPerXDaysFirstDay.Location = New System.Drawing.Point(534, 8)
        Me.lblPerXDaysFirstDay.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblPerXDaysFirstDay.Name = "lblPerXDaysFirstDay"
        Me.lblPerXDaysFirstDay.Size = New System.Drawing.Size(33, 26)
        Me.lblPerXDaysFirstDay.TabIndex = 31
        Me.lblPerXDaysFirstDay.Text = "eerste " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "op dag"
        '
        'txtPerXDaysSecondDay
        '
        Me.txtPerXDaysSecondDay.EditValue = CType(0D, Decimal)
        Me.txtPerXDaysSecondDay.Location = New System.Drawing.Point(586, 45)
        Me.txtPerXDaysSecondDay.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPerXDaysSecondDay.Name = "txtPerXDaysSecondDay"
        Me.txtPerXDaysSecondDay.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtPerXDaysSecondDay.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPerXDaysSecondDay.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtPerXDaysSecondDay.Size = New System.Drawing.Size(44, 20)
        Me.txtPerXDaysSecondDay.TabIndex = 30
        Me.txtPerXDaysSecondDay.Visible = False
        '
        'txtPerXDaysFirstDay
        '
        Me.txtPerXDaysFirstDay.EditValue = CType(0D, Decimal)
        Me.txtPerXDaysFirstDay.Location = New System.Drawing.Point(534, 45)
        Me.txtPerXDaysFirstDay.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPerXDaysFirstDay.Name = "txtPerXDaysFirstDay"
        Me.txtPerXDaysFirstDay.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtPerXDaysFirstDay.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPerXDaysFirstDay.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtPerXDaysFirstDay.Size = New System.Drawing.Size(44, 20)
        Me.txtPerXDaysFirstDay.TabIndex = 29
        Me.txtPerXDaysFirstDay.Visible = False
        '
        'cmbPrijsMin
        '
        Me.cmbPrijsMin.Location = New System.Drawing.Point(384, 152)
        Me.cmbPrijsMin.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbPrijsMin.Name = "cmbPrijsMin"
        Me.cmbPrijsMin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPrijsMin.Properties.NullText = ""
        Me.cmbPrijsMin.Properties.PopupSizeable = False
        Me.cmbPrijsMin.Properties.ShowFooter = False
        Me.cmbPrijsMin.Properties.ShowHeader = False
        Me.cmbPrijsMin.Size = New System.Drawing.Size(156, 20)
        Me.cmbPrijsMin.TabIndex = 27
        '
        'txtPrijsMin
        '
        Me.txtPrijsMin.Enabled = False
        Me.txtPrijsMin.Location = New System.Drawing.Point(284, 152)
        Me.txtPrijsMin.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPrijsMin.Name = "txtPrijsMin"
        Me.txtPrijsMin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijsMin.Properties.Mask.EditMask = "c2"
        Me.txtPrijsMin.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPrijsMin.Size = New System.Drawing.Size(93, 20)
        Me.txtPrijsMin.TabIndex = 25
        '
        'chkMin
        '
        Me.chkMin.Location = New System.Drawing.Point(120, 152)
        Me.chkMin.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkMin.Name = "chkMin"
        Me.chkMin.Properties.Caption = "met een minimum van"
        Me.chkMin.Size = New System.Drawing.Size(156, 20)
        Me.chkMin.TabIndex = 26
        '
        'lblXNachten
        '
        Me.lblXNachten.Appearance.Options.UseTextOptions = True
        Me.lblXNachten.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblXNachten.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblXNachten.Location = New System.Drawing.Point(643, 6)
        Me.lblXNachten.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblXNachten.Name = "lblXNachten"
        Me.lblXNachten.Size = New System.Drawing.Size(44, 35)
        Me.lblXNachten.TabIndex = 24
        Me.lblXNachten.Text = "Daarna na elke"
        '
        'txtXNachten
        '
        Me.txtXNachten.EditValue = CType(0D, Decimal)
        Me.txtXNachten.Location = New System.Drawing.Point(643, 45)
        Me.txtXNachten.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtXNachten.Name = "txtXNachten"
        Me.txtXNachten.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtXNachten.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtXNachten.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtXNachten.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtXNachten.Size = New System.Drawing.Size(44, 20)
        Me.txtXNachten.TabIndex = 23
        Me.txtXNachten.Visible = False
        '
        'cmbPrijsMax
        '
        Me.cmbPrijsMax.Location = New System.Drawing.Point(384, 125)
        Me.cmbPrijsMax.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbPrijsMax.Name = "cmbPrijsMax"
        Me.cmbPrijsMax.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPrijsMax.Properties.NullText = ""
        Me.cmbPrijsMax.Properties.PopupSizeable = False
        Me.cmbPrijsMax.Properties.ShowFooter = False
        Me.cmbPrijsMax.Properties.ShowHeader = False
        Me.cmbPrijsMax.Size = New System.Drawing.Size(156, 20)
        Me.cmbPrijsMax.TabIndex = 12
        '
        'txtPrijsMax
        '
        Me.txtPrijsMax.Enabled = False
        Me.txtPrijsMax.Location = New System.Drawing.Point(284, 125)
        Me.txtPrijsMax.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPrijsMax.Name = "txtPrijsMax"
        Me.txtPrijsMax.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijsMax.Properties.Mask.EditMask = "c2"
        Me.txtPrijsMax.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPrijsMax.Size = New System.Drawing.Size(93, 20)
        Me.txtPrijsMax.TabIndex = 8
        '
        'chkMax
        '
        Me.chkMax.Location = New System.Drawing.Point(120, 125)
        Me.chkMax.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkMax.Name = "chkMax"
        Me.chkMax.Properties.Caption = "met een maximum van"
        Me.chkMax.Size = New System.Drawing.Size(156, 20)
        Me.chkMax.TabIndex = 11
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(24, 185)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(80, 13)
        Me.LabelControl4.TabIndex = 6
        Me.LabelControl4.Text = "Btw percentage:"
        '
        'txtEenheid
        '
        Me.txtEenheid.Location = New System.Drawing.Point(120, 15)
        Me.txtEenheid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtEenheid.Name = "txtEenheid"
        Me.txtEenheid.Properties.MaxLength = 10
        Me.txtEenheid.Size = New System.Drawing.Size(92, 20)
        Me.txtEenheid.TabIndex = 1
        '
        'lblPrijsInclusiefBtw
        '
        Me.lblPrijsInclusiefBtw.Location = New System.Drawing.Point(24, 47)
        Me.lblPrijsInclusiefBtw.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblPrijsInclusiefBtw.Name = "lblPrijsInclusiefBtw"
        Me.lblPrijsInclusiefBtw.Size = New System.Drawing.Size(75, 13)
        Me.lblPrijsInclusiefBtw.TabIndex = 2
        Me.lblPrijsInclusiefBtw.Text = "Prijs (incl. btw):"
        '
        'cmbPrijsSoort
        '
        Me.cmbPrijsSoort.Location = New System.Drawing.Point(219, 45)
        Me.cmbPrijsSoort.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbPrijsSoort.Name = "cmbPrijsSoort"
        Me.cmbPrijsSoort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPrijsSoort.Properties.NullText = ""
        Me.cmbPrijsSoort.Properties.PopupSizeable = False
        Me.cmbPrijsSoort.Properties.ShowFooter = False
        Me.cmbPrijsSoort.Properties.ShowHeader = False
        Me.cmbPrijsSoort.Size = New System.Drawing.Size(308, 20)
        Me.cmbPrijsSoort.TabIndex = 5
        '
        'txtPrijsInclusief
        '
        Me.txtPrijsInclusief.Location = New System.Drawing.Point(120, 45)
        Me.txtPrijsInclusief.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPrijsInclusief.Name = "txtPrijsInclusief"
        Me.txtPrijsInclusief.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPrijsInclusief.Properties.Mask.EditMask = "n2"
        Me.txtPrijsInclusief.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPrijsInclusief.Size = New System.Drawing.Size(92, 20)
        Me.txtPrijsInclusief.TabIndex = 3
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(24, 17)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Eenheid"
        '
        'cmbBtwPercentage
        '
        Me.cmbBtwPercentage.Location = New System.Drawing.Point(120, 182)
        Me.cmbBtwPercentage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbBtwPercentage.Name = "cmbBtwPercentage"
        Me.cmbBtwPercentage.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBtwPercentage.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBtwPercentage.Size = New System.Drawing.Size(117, 20)
        Me.cmbBtwPercentage.TabIndex = 7
        '
        'txtLeeftijdgroepen
        '
        Me.txtLeeftijdgroepen.Location = New System.Drawing.Point(219, 75)
        Me.txtLeeftijdgroepen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtLeeftijdgroepen.Name = "txtLeeftijdgroepen"
        Me.txtLeeftijdgroepen.Properties.Separators.AddRange(New String() {","})
        Me.txtLeeftijdgroepen.Size = New System.Drawing.Size(458, 20)
        Me.txtLeeftijdgroepen.TabIndex = 28
        '
        'tabPrijzen
        '
        Me.tabPrijzen.Controls.Add(Me.gridControlPrijzen)
        Me.tabPrijzen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabPrijzen.Name = "tabPrijzen"
        Me.tabPrijzen.Size = New System.Drawing.Size(786, 251)
        Me.tabPrijzen.Text = "Prijzen"
        '
        'gridControlPrijzen
        '
        Me.gridControlPrijzen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridControlPrijzen.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.gridControlPrijzen.Location = New System.Drawing.Point(0, 0)
        Me.gridControlPrijzen.MainView = Me.GridViewPrijzen
        Me.gridControlPrijzen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.gridControlPrijzen.Name = "gridControlPrijzen"
        Me.gridControlPrijzen.Size = New System.Drawing.Size(786, 251)
        Me.gridControlPrijzen.TabIndex = 0
        Me.gridControlPrijzen.UseEmbeddedNavigator = True
        Me.gridControlPrijzen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewPrijzen})
        '
        'GridViewPrijzen
        '
        Me.GridViewPrijzen.DetailHeight = 262
        Me.GridViewPrijzen.FixedLineWidth = 1
        Me.GridViewPrijzen.GridControl = Me.gridControlPrijzen
        Me.GridViewPrijzen.Name = "GridViewPrijzen"
        Me.GridViewPrijzen.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewPrijzen.OptionsView.ShowGroupPanel = False
        '
        'tabInstellingen
        '
        Me.tabInstellingen.Controls.Add(Me.btnUitsluiting)
        Me.tabInstellingen.Controls.Add(Me.txtExpression)
        Me.tabInstellingen.Controls.Add(Me.lblNumberofFreeItems)
        Me.tabInstellingen.Controls.Add(Me.txtNumberOfFreeItems)
        Me.tabInstellingen.Controls.Add(Me.chkPayOnArrival)
        Me.tabInstellingen.Controls.Add(Me.chkUitgeschakeld)
        Me.tabInstellingen.Controls.Add(Me.LabelControl12)
        Me.tabInstellingen.Controls.Add(Me.chkKortingMeenemen)
        Me.tabInstellingen.Controls.Add(Me.LabelControl15)
        Me.tabInstellingen.Controls.Add(Me.txtMaxAantal)
        Me.tabInstellingen.Controls.Add(Me.chkVolgensAnnuleringsPercentage)
        Me.tabInstellingen.Controls.Add(Me.lblAantalcorrectie)
        Me.tabInstellingen.Controls.Add(Me.LabelControl14)
        Me.tabInstellingen.Controls.Add(Me.txtVoorraad)
        Me.tabInstellingen.Controls.Add(Me.LabelControl10)
        Me.tabInstellingen.Controls.Add(Me.txtAantalbepaling)
        Me.tabInstellingen.Controls.Add(Me.txtRegelnummer)
        Me.tabInstellingen.Controls.Add(Me.LabelControl8)
        Me.tabInstellingen.Controls.Add(Me.chkTeruggaveBijAnnuleren)
        Me.tabInstellingen.Controls.Add(Me.chkOnlineTeBoeken)
        Me.tabInstellingen.Controls.Add(Me.chkAltijdToevoegen)
        Me.tabInstellingen.Controls.Add(Me.cmbGroup)
        Me.tabInstellingen.Controls.Add(Me.txtChannelID)
        Me.tabInstellingen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabInstellingen.Name = "tabInstellingen"
        Me.tabInstellingen.Size = New System.Drawing.Size(786, 251)
        Me.tabInstellingen.Text = "Instellingen"
        '
        'btnUitsluiting
        '
        Me.btnUitsluiting.Location = New System.Drawing.Point(13, 153)
        Me.btnUitsluiting.Name = "btnUitsluiting"
        Me.btnUitsluiting.Size = New System.Drawing.Size(82, 34)
        Me.btnUitsluiting.TabIndex = 66
        Me.btnUitsluiting.Text = "Conditie"
        '
        'txtExpression
        '
        Me.txtExpression.Location = New System.Drawing.Point(101, 154)
        Me.txtExpression.Name = "txtExpression"
        Me.txtExpression.Properties.ReadOnly = True
        Me.txtExpression.Size = New System.Drawing.Size(389, 62)
        Me.txtExpression.TabIndex = 67
        '
        'lblNumberofFreeItems
        '
        Me.lblNumberofFreeItems.Location = New System.Drawing.Point(532, 171)
        Me.lblNumberofFreeItems.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblNumberofFreeItems.Name = "lblNumberofFreeItems"
        Me.lblNumberofFreeItems.Size = New System.Drawing.Size(65, 13)
        Me.lblNumberofFreeItems.TabIndex = 64
        Me.lblNumberofFreeItems.Text = "Aantal gratis:"
        '
        'txtNumberOfFreeItems
        '
        Me.DxErrorProvider1.SetIconAlignment(Me.txtNumberOfFreeItems, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtNumberOfFreeItems.Location = New System.Drawing.Point(614, 167)
        Me.txtNumberOfFreeItems.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtNumberOfFreeItems.Name = "txtNumberOfFreeItems"
        Me.txtNumberOfFreeItems.Properties.AllowMouseWheel = False
        Me.txtNumberOfFreeItems.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNumberOfFreeItems.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtNumberOfFreeItems.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtNumberOfFreeItems.Properties.MaskSettings.Set("mask", "f0")
        Me.txtNumberOfFreeItems.Size = New System.Drawing.Size(89, 20)
        Me.txtNumberOfFreeItems.TabIndex = 65
        Me.txtNumberOfFreeItems.ToolTip = "Deze waarde wordt opgeteld bij het berekende aantal"
        '
        'chkPayOnArrival
        '
        Me.chkPayOnArrival.Location = New System.Drawing.Point(253, 45)
        Me.chkPayOnArrival.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkPayOnArrival.Name = "chkPayOnArrival"
        Me.chkPayOnArrival.Properties.Caption = "Bij aankomst te voldoen"
        Me.chkPayOnArrival.Size = New System.Drawing.Size(169, 20)
        Me.chkPayOnArrival.TabIndex = 63
        '
        'chkUitgeschakeld
        '
        Me.chkUitgeschakeld.Location = New System.Drawing.Point(253, 19)
        Me.chkUitgeschakeld.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkUitgeschakeld.Name = "chkUitgeschakeld"
        Me.chkUitgeschakeld.Properties.Caption = "Uitgeschakeld"
        Me.chkUitgeschakeld.Size = New System.Drawing.Size(169, 20)
        Me.chkUitgeschakeld.TabIndex = 62
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(530, 200)
        Me.LabelControl12.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(66, 13)
        Me.LabelControl12.TabIndex = 8
        Me.LabelControl12.Text = "Channelcode:"
        '
        'chkKortingMeenemen
        '
        Me.chkKortingMeenemen.Location = New System.Drawing.Point(13, 129)
        Me.chkKortingMeenemen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkKortingMeenemen.Name = "chkKortingMeenemen"
        Me.chkKortingMeenemen.Properties.Caption = "Acties (alleen percentage) ook toepassen op kosten"
        Me.chkKortingMeenemen.Size = New System.Drawing.Size(349, 20)
        Me.chkKortingMeenemen.TabIndex = 30
        '
        'LabelControl15
        '
        Me.LabelControl15.Location = New System.Drawing.Point(540, 82)
        Me.LabelControl15.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl15.TabIndex = 28
        Me.LabelControl15.Text = "Max aantal:"
        '
        'txtMaxAantal
        '
        Me.txtMaxAantal.EditValue = CType(0D, Decimal)
        Me.txtMaxAantal.Location = New System.Drawing.Point(614, 78)
        Me.txtMaxAantal.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMaxAantal.Name = "txtMaxAantal"
        Me.txtMaxAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxAantal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMaxAantal.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtMaxAantal.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtMaxAantal.Size = New System.Drawing.Size(89, 20)
        Me.txtMaxAantal.TabIndex = 29
        '
        'chkVolgensAnnuleringsPercentage
        '
        Me.chkVolgensAnnuleringsPercentage.Location = New System.Drawing.Point(37, 99)
        Me.chkVolgensAnnuleringsPercentage.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkVolgensAnnuleringsPercentage.Name = "chkVolgensAnnuleringsPercentage"
        Me.chkVolgensAnnuleringsPercentage.Properties.Caption = "Volgens annulerings percentage"
        Me.chkVolgensAnnuleringsPercentage.Size = New System.Drawing.Size(294, 20)
        Me.chkVolgensAnnuleringsPercentage.TabIndex = 27
        '
        'lblAantalcorrectie
        '
        Me.lblAantalcorrectie.Location = New System.Drawing.Point(518, 142)
        Me.lblAantalcorrectie.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblAantalcorrectie.Name = "lblAantalcorrectie"
        Me.lblAantalcorrectie.Size = New System.Drawing.Size(77, 13)
        Me.lblAantalcorrectie.TabIndex = 18
        Me.lblAantalcorrectie.Text = "Aantalcorrectie:"
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(551, 52)
        Me.LabelControl14.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(48, 13)
        Me.LabelControl14.TabIndex = 25
        Me.LabelControl14.Text = "Voorraad:"
        '
        'txtVoorraad
        '
        Me.txtVoorraad.Location = New System.Drawing.Point(614, 48)
        Me.txtVoorraad.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtVoorraad.Name = "txtVoorraad"
        Me.txtVoorraad.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtVoorraad.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtVoorraad.Properties.Mask.EditMask = "n2"
        Me.txtVoorraad.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtVoorraad.Size = New System.Drawing.Size(92, 20)
        Me.txtVoorraad.TabIndex = 26
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(505, 112)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(84, 13)
        Me.LabelControl10.TabIndex = 21
        Me.LabelControl10.Text = "Volgordenummer:"
        '
        'txtAantalbepaling
        '
        Me.DxErrorProvider1.SetIconAlignment(Me.txtAantalbepaling, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtAantalbepaling.Location = New System.Drawing.Point(614, 138)
        Me.txtAantalbepaling.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAantalbepaling.Name = "txtAantalbepaling"
        Me.txtAantalbepaling.Properties.AllowMouseWheel = False
        Me.txtAantalbepaling.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAantalbepaling.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtAantalbepaling.Properties.Mask.EditMask = "f0"
        Me.txtAantalbepaling.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtAantalbepaling.Size = New System.Drawing.Size(89, 20)
        Me.txtAantalbepaling.TabIndex = 19
        Me.txtAantalbepaling.ToolTip = "Deze waarde wordt opgeteld bij het berekende aantal"
        '
        'txtRegelnummer
        '
        Me.txtRegelnummer.EditValue = CType(0D, Decimal)
        Me.txtRegelnummer.Location = New System.Drawing.Point(614, 108)
        Me.txtRegelnummer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtRegelnummer.Name = "txtRegelnummer"
        Me.txtRegelnummer.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtRegelnummer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtRegelnummer.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtRegelnummer.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtRegelnummer.Size = New System.Drawing.Size(89, 20)
        Me.txtRegelnummer.TabIndex = 22
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(568, 22)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(33, 13)
        Me.LabelControl8.TabIndex = 20
        Me.LabelControl8.Text = "Groep:"
        '
        'chkTeruggaveBijAnnuleren
        '
        Me.chkTeruggaveBijAnnuleren.Location = New System.Drawing.Point(13, 73)
        Me.chkTeruggaveBijAnnuleren.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkTeruggaveBijAnnuleren.Name = "chkTeruggaveBijAnnuleren"
        Me.chkTeruggaveBijAnnuleren.Properties.Caption = "Kosten teruggave bij annuleren reservering"
        Me.chkTeruggaveBijAnnuleren.Size = New System.Drawing.Size(300, 20)
        Me.chkTeruggaveBijAnnuleren.TabIndex = 11
        '
        'chkOnlineTeBoeken
        '
        Me.chkOnlineTeBoeken.Location = New System.Drawing.Point(13, 45)
        Me.chkOnlineTeBoeken.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkOnlineTeBoeken.Name = "chkOnlineTeBoeken"
        Me.chkOnlineTeBoeken.Properties.Caption = "Online te boeken"
        Me.chkOnlineTeBoeken.Size = New System.Drawing.Size(274, 20)
        Me.chkOnlineTeBoeken.TabIndex = 10
        '
        'chkAltijdToevoegen
        '
        Me.chkAltijdToevoegen.Location = New System.Drawing.Point(13, 15)
        Me.chkAltijdToevoegen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAltijdToevoegen.Name = "chkAltijdToevoegen"
        Me.chkAltijdToevoegen.Properties.Caption = "Automatisch toevoegen"
        Me.chkAltijdToevoegen.Size = New System.Drawing.Size(274, 20)
        Me.chkAltijdToevoegen.TabIndex = 8
        '
        'cmbGroup
        '
        Me.cmbGroup.Location = New System.Drawing.Point(614, 18)
        Me.cmbGroup.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbGroup.Size = New System.Drawing.Size(147, 20)
        Me.cmbGroup.TabIndex = 19
        '
        'txtChannelID
        '
        Me.txtChannelID.Location = New System.Drawing.Point(614, 196)
        Me.txtChannelID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtChannelID.Name = "txtChannelID"
        Me.txtChannelID.Size = New System.Drawing.Size(147, 20)
        Me.txtChannelID.TabIndex = 9
        '
        'tabAfbeelding
        '
        Me.tabAfbeelding.Controls.Add(Me.btnAfbeeldingVerwijderen)
        Me.tabAfbeelding.Controls.Add(Me.btnAfbeeldingLaden)
        Me.tabAfbeelding.Controls.Add(Me.PictureEdit1)
        Me.tabAfbeelding.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabAfbeelding.Name = "tabAfbeelding"
        Me.tabAfbeelding.Size = New System.Drawing.Size(786, 251)
        Me.tabAfbeelding.Text = "Afbeelding"
        '
        'btnAfbeeldingVerwijderen
        '
        Me.btnAfbeeldingVerwijderen.Location = New System.Drawing.Point(258, 39)
        Me.btnAfbeeldingVerwijderen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAfbeeldingVerwijderen.Name = "btnAfbeeldingVerwijderen"
        Me.btnAfbeeldingVerwijderen.Size = New System.Drawing.Size(88, 27)
        Me.btnAfbeeldingVerwijderen.TabIndex = 2
        Me.btnAfbeeldingVerwijderen.Text = "Verwijderen"
        '
        'btnAfbeeldingLaden
        '
        Me.btnAfbeeldingLaden.Location = New System.Drawing.Point(258, 6)
        Me.btnAfbeeldingLaden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAfbeeldingLaden.Name = "btnAfbeeldingLaden"
        Me.btnAfbeeldingLaden.Size = New System.Drawing.Size(88, 27)
        Me.btnAfbeeldingLaden.TabIndex = 1
        Me.btnAfbeeldingLaden.Text = "Laden"
        '
        'PictureEdit1
        '
        Me.PictureEdit1.Location = New System.Drawing.Point(4, 6)
        Me.PictureEdit1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.ReadOnly = True
        Me.PictureEdit1.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.PictureEdit1.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.PictureEdit1.Size = New System.Drawing.Size(247, 204)
        Me.PictureEdit1.TabIndex = 0
        '
        'tabKeyplan
        '
        Me.tabKeyplan.Controls.Add(Me.LabelControl9)
        Me.tabKeyplan.Controls.Add(Me.cmbKeyplanType)
        Me.tabKeyplan.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabKeyplan.Name = "tabKeyplan"
        Me.tabKeyplan.Size = New System.Drawing.Size(786, 251)
        Me.tabKeyplan.Text = "Keyplan"
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(22, 22)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(67, 13)
        Me.LabelControl9.TabIndex = 6
        Me.LabelControl9.Text = "Keyplan type:"
        '
        'cmbKeyplanType
        '
        Me.cmbKeyplanType.Location = New System.Drawing.Point(117, 18)
        Me.cmbKeyplanType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbKeyplanType.Name = "cmbKeyplanType"
        Me.cmbKeyplanType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbKeyplanType.Properties.NullText = ""
        Me.cmbKeyplanType.Properties.PopupSizeable = False
        Me.cmbKeyplanType.Properties.ShowFooter = False
        Me.cmbKeyplanType.Properties.ShowHeader = False
        Me.cmbKeyplanType.Size = New System.Drawing.Size(208, 20)
        Me.cmbKeyplanType.TabIndex = 7
        '
        'tabSmartHOTEL
        '
        Me.tabSmartHOTEL.Margin = New System.Windows.Forms.Padding(2)
        Me.tabSmartHOTEL.Name = "tabSmartHOTEL"
        Me.tabSmartHOTEL.PageVisible = False
        Me.tabSmartHOTEL.Size = New System.Drawing.Size(786, 251)
        Me.tabSmartHOTEL.Text = "SmartHOTEL"
        '
        'tabGeavanceerd
        '
        Me.tabGeavanceerd.Controls.Add(Me.lblWarningExcludeFromInvoice)
        Me.tabGeavanceerd.Controls.Add(Me.chkUitsluitenVanFactuur)
        Me.tabGeavanceerd.Controls.Add(Me.LabelControl21)
        Me.tabGeavanceerd.Controls.Add(Me.chkIsOptionalForOwner)
        Me.tabGeavanceerd.Controls.Add(Me.chkOmzetEigenaar)
        Me.tabGeavanceerd.Controls.Add(Me.cmbBeschikbaarOp)
        Me.tabGeavanceerd.Controls.Add(Me.chkCanSpecifyDate)
        Me.tabGeavanceerd.Controls.Add(Me.LabelControl16)
        Me.tabGeavanceerd.Controls.Add(Me.txtAankomstVanaf)
        Me.tabGeavanceerd.Controls.Add(Me.LabelControl18)
        Me.tabGeavanceerd.Controls.Add(Me.txtAankomstTotEnMet)
        Me.tabGeavanceerd.Controls.Add(Me.chkTouroperatorProvisieBerekenen)
        Me.tabGeavanceerd.Controls.Add(Me.LabelControl17)
        Me.tabGeavanceerd.Controls.Add(Me.cmbGrootboekrekeningen)
        Me.tabGeavanceerd.Controls.Add(Me.LabelControl3)
        Me.tabGeavanceerd.Controls.Add(Me.cmbInbegrepenBijHuur)
        Me.tabGeavanceerd.Controls.Add(Me.LabelControl2)
        Me.tabGeavanceerd.Controls.Add(Me.chkBijHuurTellen)
        Me.tabGeavanceerd.Controls.Add(Me.txtSpecificatiecode)
        Me.tabGeavanceerd.Controls.Add(Me.chkInclusief)
        Me.tabGeavanceerd.Controls.Add(Me.chkCalculateFullperiod)
        Me.tabGeavanceerd.Controls.Add(Me.LabelControl11)
        Me.tabGeavanceerd.Controls.Add(Me.chkProvisieBerekenen)
        Me.tabGeavanceerd.Controls.Add(Me.txtKortingEigenaren)
        Me.tabGeavanceerd.Controls.Add(Me.LabelControl13)
        Me.tabGeavanceerd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabGeavanceerd.Name = "tabGeavanceerd"
        Me.tabGeavanceerd.Size = New System.Drawing.Size(786, 251)
        Me.tabGeavanceerd.Text = "Geavanceerd"
        '
        'lblWarningExcludeFromInvoice
        '
        Me.lblWarningExcludeFromInvoice.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.lblWarningExcludeFromInvoice.ImageOptions.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWarningExcludeFromInvoice.ImageOptions.SvgImage = CType(resources.GetObject("lblWarningExcludeFromInvoice.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.lblWarningExcludeFromInvoice.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.lblWarningExcludeFromInvoice.Location = New System.Drawing.Point(306, 218)
        Me.lblWarningExcludeFromInvoice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblWarningExcludeFromInvoice.Name = "lblWarningExcludeFromInvoice"
        Me.lblWarningExcludeFromInvoice.Size = New System.Drawing.Size(370, 26)
        Me.lblWarningExcludeFromInvoice.TabIndex = 71
        Me.lblWarningExcludeFromInvoice.Text = "Deze kosten worden niet gefactureerd, maar los vermeldt op de factuur. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "De organisatie of eigenaar dient zelf dit bedrag te" &
    " factureren."
        '
        'chkUitsluitenVanFactuur
        '
        Me.chkUitsluitenVanFactuur.Location = New System.Drawing.Point(281, 197)
        Me.chkUitsluitenVanFactuur.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkUitsluitenVanFactuur.Name = "chkUitsluitenVanFactuur"
        Me.chkUitsluitenVanFactuur.Properties.Caption = "Uitsluiten van factuur (alleen mogelijk indien 'Bij aankomst te voldoen' aan staat)"
        Me.chkUitsluitenVanFactuur.Size = New System.Drawing.Size(486, 20)
        Me.chkUitsluitenVanFactuur.TabIndex = 70
        '
        'LabelControl21
        '
        Me.LabelControl21.Location = New System.Drawing.Point(510, 150)
        Me.LabelControl21.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(76, 13)
        Me.LabelControl21.TabIndex = 69
        Me.LabelControl21.Text = "Beschikbaar in:"
        '
        'chkIsOptionalForOwner
        '
        Me.chkIsOptionalForOwner.Location = New System.Drawing.Point(281, 172)
        Me.chkIsOptionalForOwner.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkIsOptionalForOwner.Name = "chkIsOptionalForOwner"
        Me.chkIsOptionalForOwner.Properties.Caption = "Optioneel voor eigenaar"
        Me.chkIsOptionalForOwner.Size = New System.Drawing.Size(212, 20)
        Me.chkIsOptionalForOwner.TabIndex = 39
        '
        'chkOmzetEigenaar
        '
        Me.chkOmzetEigenaar.Location = New System.Drawing.Point(49, 172)
        Me.chkOmzetEigenaar.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkOmzetEigenaar.Name = "chkOmzetEigenaar"
        Me.chkOmzetEigenaar.Properties.Caption = "Omzet voor eigenaar accommodatie"
        Me.chkOmzetEigenaar.Size = New System.Drawing.Size(205, 20)
        Me.chkOmzetEigenaar.TabIndex = 14
        '
        'cmbBeschikbaarOp
        '
        Me.cmbBeschikbaarOp.EditValue = "Reserveringen en aanvullend"
        Me.cmbBeschikbaarOp.Location = New System.Drawing.Point(598, 147)
        Me.cmbBeschikbaarOp.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbBeschikbaarOp.Name = "cmbBeschikbaarOp"
        Me.cmbBeschikbaarOp.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBeschikbaarOp.Properties.Items.AddRange(New Object() {"Reservering en aanvullende factuur", "Reservering", "Aanvullende factuur"})
        Me.cmbBeschikbaarOp.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBeschikbaarOp.Size = New System.Drawing.Size(250, 20)
        Me.cmbBeschikbaarOp.TabIndex = 68
        '
        'chkCanSpecifyDate
        '
        Me.chkCanSpecifyDate.Location = New System.Drawing.Point(598, 14)
        Me.chkCanSpecifyDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkCanSpecifyDate.Name = "chkCanSpecifyDate"
        Me.chkCanSpecifyDate.Properties.Caption = "Mag datum/tijd kiezen"
        Me.chkCanSpecifyDate.Size = New System.Drawing.Size(167, 20)
        Me.chkCanSpecifyDate.TabIndex = 38
        '
        'LabelControl16
        '
        Me.LabelControl16.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.LabelControl16.Appearance.Options.UseFont = True
        Me.LabelControl16.Location = New System.Drawing.Point(49, 151)
        Me.LabelControl16.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl16.TabIndex = 26
        Me.LabelControl16.Text = "Eigenaren"
        '
        'txtAankomstVanaf
        '
        Me.txtAankomstVanaf.EditValue = Nothing
        Me.txtAankomstVanaf.Location = New System.Drawing.Point(598, 95)
        Me.txtAankomstVanaf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAankomstVanaf.Name = "txtAankomstVanaf"
        Me.txtAankomstVanaf.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAankomstVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAankomstVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAankomstVanaf.Size = New System.Drawing.Size(92, 20)
        Me.txtAankomstVanaf.TabIndex = 35
        '
        'LabelControl18
        '
        Me.LabelControl18.Location = New System.Drawing.Point(503, 98)
        Me.LabelControl18.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(82, 13)
        Me.LabelControl18.TabIndex = 34
        Me.LabelControl18.Text = "Aankomst vanaf:"
        '
        'txtAankomstTotEnMet
        '
        Me.txtAankomstTotEnMet.EditValue = Nothing
        Me.txtAankomstTotEnMet.Location = New System.Drawing.Point(598, 121)
        Me.txtAankomstTotEnMet.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAankomstTotEnMet.Name = "txtAankomstTotEnMet"
        Me.txtAankomstTotEnMet.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtAankomstTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAankomstTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAankomstTotEnMet.Size = New System.Drawing.Size(92, 20)
        Me.txtAankomstTotEnMet.TabIndex = 37
        '
        'chkTouroperatorProvisieBerekenen
        '
        Me.chkTouroperatorProvisieBerekenen.Location = New System.Drawing.Point(49, 44)
        Me.chkTouroperatorProvisieBerekenen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkTouroperatorProvisieBerekenen.Name = "chkTouroperatorProvisieBerekenen"
        Me.chkTouroperatorProvisieBerekenen.Properties.Caption = "Touroperator provisie berekenen over deze kosten"
        Me.chkTouroperatorProvisieBerekenen.Size = New System.Drawing.Size(410, 20)
        Me.chkTouroperatorProvisieBerekenen.TabIndex = 25
        '
        'LabelControl17
        '
        Me.LabelControl17.Location = New System.Drawing.Point(482, 124)
        Me.LabelControl17.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(104, 13)
        Me.LabelControl17.TabIndex = 36
        Me.LabelControl17.Text = "Aankomst tot en met:"
        '
        'cmbGrootboekrekeningen
        '
        Me.cmbGrootboekrekeningen.EditValue = CType(0D, Decimal)
        Me.cmbGrootboekrekeningen.Location = New System.Drawing.Point(598, 39)
        Me.cmbGrootboekrekeningen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbGrootboekrekeningen.Name = "cmbGrootboekrekeningen"
        Me.cmbGrootboekrekeningen.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbGrootboekrekeningen.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbGrootboekrekeningen.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.cmbGrootboekrekeningen.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.cmbGrootboekrekeningen.Size = New System.Drawing.Size(89, 20)
        Me.cmbGrootboekrekeningen.TabIndex = 12
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(496, 69)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl3.TabIndex = 16
        Me.LabelControl3.Text = "Specificatiecode:"
        '
        'cmbInbegrepenBijHuur
        '
        Me.cmbInbegrepenBijHuur.Location = New System.Drawing.Point(49, 14)
        Me.cmbInbegrepenBijHuur.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbInbegrepenBijHuur.Name = "cmbInbegrepenBijHuur"
        Me.cmbInbegrepenBijHuur.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbInbegrepenBijHuur.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbInbegrepenBijHuur.Size = New System.Drawing.Size(411, 20)
        Me.cmbInbegrepenBijHuur.TabIndex = 21
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(480, 43)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(95, 13)
        Me.LabelControl2.TabIndex = 11
        Me.LabelControl2.Text = "Grootboekrekening:"
        '
        'chkBijHuurTellen
        '
        Me.chkBijHuurTellen.Location = New System.Drawing.Point(49, 121)
        Me.chkBijHuurTellen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkBijHuurTellen.Name = "chkBijHuurTellen"
        Me.chkBijHuurTellen.Properties.Caption = "Meetellen voor bepaling van prijs bij 'Procent van de huur'."
        Me.chkBijHuurTellen.Size = New System.Drawing.Size(358, 20)
        Me.chkBijHuurTellen.TabIndex = 13
        '
        'txtSpecificatiecode
        '
        Me.DxErrorProvider1.SetIconAlignment(Me.txtSpecificatiecode, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtSpecificatiecode.Location = New System.Drawing.Point(598, 65)
        Me.txtSpecificatiecode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSpecificatiecode.Name = "txtSpecificatiecode"
        Me.txtSpecificatiecode.Properties.AllowMouseWheel = False
        Me.txtSpecificatiecode.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.txtSpecificatiecode.Size = New System.Drawing.Size(89, 20)
        Me.txtSpecificatiecode.TabIndex = 17
        '
        'chkInclusief
        '
        Me.chkInclusief.Location = New System.Drawing.Point(49, 69)
        Me.chkInclusief.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkInclusief.Name = "chkInclusief"
        Me.chkInclusief.Properties.Caption = "Berekenen over inclusief bedragen"
        Me.chkInclusief.Size = New System.Drawing.Size(349, 20)
        Me.chkInclusief.TabIndex = 14
        Me.chkInclusief.Visible = False
        '
        'chkCalculateFullperiod
        '
        Me.chkCalculateFullperiod.Location = New System.Drawing.Point(49, 95)
        Me.chkCalculateFullperiod.Margin = New System.Windows.Forms.Padding(5)
        Me.chkCalculateFullperiod.Name = "chkCalculateFullperiod"
        Me.chkCalculateFullperiod.Properties.Caption = "Altijd berekenen over volledige periode"
        Me.chkCalculateFullperiod.Size = New System.Drawing.Size(270, 20)
        Me.chkCalculateFullperiod.TabIndex = 30
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(10, 17)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl11.TabIndex = 22
        Me.LabelControl11.Text = "Huur:"
        '
        'chkProvisieBerekenen
        '
        Me.chkProvisieBerekenen.Location = New System.Drawing.Point(49, 197)
        Me.chkProvisieBerekenen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkProvisieBerekenen.Name = "chkProvisieBerekenen"
        Me.chkProvisieBerekenen.Properties.Caption = "Provisie berekenen over deze kosten"
        Me.chkProvisieBerekenen.Size = New System.Drawing.Size(241, 20)
        Me.chkProvisieBerekenen.TabIndex = 18
        '
        'txtKortingEigenaren
        '
        Me.txtKortingEigenaren.Location = New System.Drawing.Point(598, 173)
        Me.txtKortingEigenaren.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtKortingEigenaren.Name = "txtKortingEigenaren"
        Me.txtKortingEigenaren.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtKortingEigenaren.Properties.Mask.EditMask = "P"
        Me.txtKortingEigenaren.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtKortingEigenaren.Size = New System.Drawing.Size(92, 20)
        Me.txtKortingEigenaren.TabIndex = 24
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(501, 176)
        Me.LabelControl13.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(89, 13)
        Me.LabelControl13.TabIndex = 23
        Me.LabelControl13.Text = "Korting eigenaren:"
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(6, 264)
        Me.XtraTabControl2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage2
        Me.XtraTabControl2.Size = New System.Drawing.Size(1168, 354)
        Me.XtraTabControl2.TabIndex = 9
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage2, Me.XtraTabPage3})
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.btnUitvinken)
        Me.XtraTabPage2.Controls.Add(Me.btnAanvinken)
        Me.XtraTabPage2.Controls.Add(Me.lblGeselecteerdeRijen)
        Me.XtraTabPage2.Controls.Add(Me.GridControl1)
        Me.XtraTabPage2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(1166, 329)
        Me.XtraTabPage2.Text = "Accommodaties"
        '
        'btnUitvinken
        '
        Me.btnUitvinken.Location = New System.Drawing.Point(236, 9)
        Me.btnUitvinken.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnUitvinken.Name = "btnUitvinken"
        Me.btnUitvinken.Size = New System.Drawing.Size(88, 27)
        Me.btnUitvinken.TabIndex = 17
        Me.btnUitvinken.Text = "Uitvinken"
        '
        'btnAanvinken
        '
        Me.btnAanvinken.Location = New System.Drawing.Point(141, 9)
        Me.btnAanvinken.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAanvinken.Name = "btnAanvinken"
        Me.btnAanvinken.Size = New System.Drawing.Size(88, 27)
        Me.btnAanvinken.TabIndex = 16
        Me.btnAanvinken.Text = "Aanvinken"
        '
        'lblGeselecteerdeRijen
        '
        Me.lblGeselecteerdeRijen.Location = New System.Drawing.Point(21, 15)
        Me.lblGeselecteerdeRijen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblGeselecteerdeRijen.Name = "lblGeselecteerdeRijen"
        Me.lblGeselecteerdeRijen.Size = New System.Drawing.Size(97, 13)
        Me.lblGeselecteerdeRijen.TabIndex = 15
        Me.lblGeselecteerdeRijen.Text = "Geselecteerde rijen:"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GridControl1.Location = New System.Drawing.Point(6, 45)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ShowOnlyPredefinedDetails = True
        Me.GridControl1.Size = New System.Drawing.Size(1156, 272)
        Me.GridControl1.TabIndex = 14
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.DetailHeight = 276
        Me.GridView1.FixedLineWidth = 1
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowIncrementalSearch = True
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsDetail.EnableMasterViewMode = False
        Me.GridView1.OptionsFind.AlwaysVisible = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.GroupControl4)
        Me.XtraTabPage3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(1166, 329)
        Me.XtraTabPage3.Text = "Memo"
        '
        'GroupControl4
        '
        Me.GroupControl4.Controls.Add(Me.txtMemo)
        Me.GroupControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl4.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(1166, 329)
        Me.GroupControl4.TabIndex = 6
        Me.GroupControl4.Text = "Memo"
        '
        'txtMemo
        '
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemo.Location = New System.Drawing.Point(2, 23)
        Me.txtMemo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(1162, 304)
        Me.txtMemo.TabIndex = 0
        Me.txtMemo.Text = ""
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.tabOmschrijvingen)
        Me.GroupControl1.Controls.Add(Me.txtCode)
        Me.GroupControl1.Controls.Add(Me.LabelControl5)
        Me.GroupControl1.Controls.Add(Me.lblGrootboekOmschrijving)
        Me.GroupControl1.Location = New System.Drawing.Point(6, 6)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(374, 252)
        Me.GroupControl1.TabIndex = 2
        Me.GroupControl1.Text = "Extra kosten"
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(6, 77)
        Me.tabOmschrijvingen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage1
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(359, 173)
        Me.tabOmschrijvingen.TabIndex = 4
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.OmschrijvingPanel)
        Me.XtraTabPage1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(357, 148)
        Me.XtraTabPage1.Text = "Nederland"
        '
        'OmschrijvingPanel
        '
        Me.OmschrijvingPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.OmschrijvingPanel.Controls.Add(Me.LabelControl19)
        Me.OmschrijvingPanel.Controls.Add(Me.LabelControl7)
        Me.OmschrijvingPanel.Controls.Add(Me.txtOmschrijving)
        Me.OmschrijvingPanel.Controls.Add(Me.LabelControl6)
        Me.OmschrijvingPanel.Controls.Add(Me.txtBeschrijving)
        Me.OmschrijvingPanel.Controls.Add(Me.txtChannelcodes)
        Me.OmschrijvingPanel.Location = New System.Drawing.Point(4, -3)
        Me.OmschrijvingPanel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OmschrijvingPanel.Name = "OmschrijvingPanel"
        Me.OmschrijvingPanel.Size = New System.Drawing.Size(350, 147)
        Me.OmschrijvingPanel.TabIndex = 4
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(2, 118)
        Me.LabelControl19.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(76, 13)
        Me.LabelControl19.TabIndex = 10
        Me.LabelControl19.Text = "Channel code's:"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(4, 36)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl7.TabIndex = 8
        Me.LabelControl7.Text = "Beschrijving:"
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Location = New System.Drawing.Point(122, 6)
        Me.txtOmschrijving.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Properties.MaxLength = 255
        Me.txtOmschrijving.Size = New System.Drawing.Size(224, 20)
        Me.txtOmschrijving.TabIndex = 7
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(4, 6)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl6.TabIndex = 6
        Me.LabelControl6.Text = "Omschrijving:"
        '
        'txtBeschrijving
        '
        Me.txtBeschrijving.Location = New System.Drawing.Point(122, 36)
        Me.txtBeschrijving.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtBeschrijving.Name = "txtBeschrijving"
        Me.txtBeschrijving.Size = New System.Drawing.Size(224, 75)
        Me.txtBeschrijving.TabIndex = 9
        '
        'txtChannelcodes
        '
        Me.txtChannelcodes.Location = New System.Drawing.Point(121, 118)
        Me.txtChannelcodes.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtChannelcodes.Name = "txtChannelcodes"
        Me.txtChannelcodes.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.TokenList
        Me.txtChannelcodes.Properties.Separators.AddRange(New String() {","})
        Me.txtChannelcodes.Size = New System.Drawing.Size(224, 20)
        Me.txtChannelcodes.TabIndex = 11
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(132, 47)
        Me.txtCode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Properties.MaxLength = 50
        Me.txtCode.Size = New System.Drawing.Size(224, 20)
        Me.txtCode.TabIndex = 3
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(26, 50)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(29, 13)
        Me.LabelControl5.TabIndex = 2
        Me.LabelControl5.Text = "Code:"
        '
        'lblGrootboekOmschrijving
        '
        Me.lblGrootboekOmschrijving.Location = New System.Drawing.Point(230, 246)
        Me.lblGrootboekOmschrijving.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblGrootboekOmschrijving.Name = "lblGrootboekOmschrijving"
        Me.lblGrootboekOmschrijving.Size = New System.Drawing.Size(0, 13)
        Me.lblGrootboekOmschrijving.TabIndex = 13
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'usrKostenEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "usrKostenEditor"
        Me.Size = New System.Drawing.Size(1183, 622)
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabPrijsinformatie.ResumeLayout(False)
        Me.tabPrijsinformatie.PerformLayout()
        CType(Me.txtPerXDaysSecondDay.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerXDaysFirstDay.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPrijsMin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijsMin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtXNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPrijsMax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijsMax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEenheid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPrijsSoort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrijsInclusief.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBtwPercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLeeftijdgroepen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPrijzen.ResumeLayout(False)
        CType(Me.gridControlPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabInstellingen.ResumeLayout(False)
        Me.tabInstellingen.PerformLayout()
        CType(Me.txtExpression.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumberOfFreeItems.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPayOnArrival.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUitgeschakeld.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkKortingMeenemen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVolgensAnnuleringsPercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVoorraad.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAantalbepaling.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRegelnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTeruggaveBijAnnuleren.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOnlineTeBoeken.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAltijdToevoegen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChannelID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAfbeelding.ResumeLayout(False)
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabKeyplan.ResumeLayout(False)
        Me.tabKeyplan.PerformLayout()
        CType(Me.cmbKeyplanType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGeavanceerd.ResumeLayout(False)
        Me.tabGeavanceerd.PerformLayout()
        CType(Me.chkUitsluitenVanFactuur.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsOptionalForOwner.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOmzetEigenaar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBeschikbaarOp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCanSpecifyDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomstTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTouroperatorProvisieBerekenen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGrootboekrekeningen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbInbegrepenBijHuur.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBijHuurTellen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpecificatiecode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInclusief.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCalculateFullperiod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkProvisieBerekenen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKortingEigenaren.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage2.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl4.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingPanel.ResumeLayout(False)
        Me.OmschrijvingPanel.PerformLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBeschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChannelcodes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
