<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrTouroperatorEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
        varInViewUpdate = True
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            If varController IsNot Nothing Then
                varController.RemoveObserver(Me)
                varController.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.cmbLand = New DevExpress.XtraEditors.LookUpEdit()
        Me.grpTouroperator = New DevExpress.XtraEditors.GroupControl()
        Me.lblPlaats = New DevExpress.XtraEditors.LabelControl()
        Me.txtPlaats = New DevExpress.XtraEditors.TextEdit()
        Me.lblPostcode = New DevExpress.XtraEditors.LabelControl()
        Me.lblChannelmanagerCode = New DevExpress.XtraEditors.LabelControl()
        Me.txtPostcode = New DevExpress.XtraEditors.TextEdit()
        Me.lblAdres = New DevExpress.XtraEditors.LabelControl()
        Me.txtAdres = New DevExpress.XtraEditors.TextEdit()
        Me.lblLand = New DevExpress.XtraEditors.LabelControl()
        Me.lblNaam = New DevExpress.XtraEditors.LabelControl()
        Me.cmbChannelmanagerCode = New DevExpress.XtraEditors.TextEdit()
        Me.grpInstellingen = New DevExpress.XtraEditors.GroupControl()
        Me.chkUitgeschakeld = New DevExpress.XtraEditors.CheckEdit()
        Me.TextEdit5 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit4 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit3 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtVrijveld1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.CalcEdit1 = New DevExpress.XtraEditors.CalcEdit()
        Me.chkVerrekenenMeteigenaar = New DevExpress.XtraEditors.CheckEdit()
        Me.lblProvisie = New DevExpress.XtraEditors.LabelControl()
        Me.txtProvisie = New DevExpress.XtraEditors.CalcEdit()
        Me.TABTouroperators = New DevExpress.XtraTab.XtraTabControl()
        Me.tabPrijzen = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlPrijzen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewPrijzen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabVoorraad = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlVoorraad = New DevExpress.XtraGrid.GridControl()
        Me.GridViewVoorraad = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabKosten = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlCosts = New DevExpress.XtraGrid.GridControl()
        Me.GridViewCosts = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabActies = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlActies = New DevExpress.XtraGrid.GridControl()
        Me.GridViewActies = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLand.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpTouroperator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTouroperator.SuspendLayout()
        CType(Me.txtPlaats.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPostcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdres.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbChannelmanagerCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpInstellingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInstellingen.SuspendLayout()
        CType(Me.chkUitgeschakeld.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalcEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVerrekenenMeteigenaar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvisie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TABTouroperators, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TABTouroperators.SuspendLayout()
        Me.tabPrijzen.SuspendLayout()
        CType(Me.GridControlPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabVoorraad.SuspendLayout()
        CType(Me.GridControlVoorraad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewVoorraad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabKosten.SuspendLayout()
        CType(Me.GridControlCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabActies.SuspendLayout()
        CType(Me.GridControlActies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewActies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(143, 42)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Size = New System.Drawing.Size(201, 20)
        Me.txtNaam.TabIndex = 0
        '
        'cmbLand
        '
        Me.cmbLand.Location = New System.Drawing.Point(143, 146)
        Me.cmbLand.Name = "cmbLand"
        Me.cmbLand.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbLand.Properties.NullText = ""
        Me.cmbLand.Properties.PopupSizeable = False
        Me.cmbLand.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cmbLand.Size = New System.Drawing.Size(201, 20)
        Me.cmbLand.TabIndex = 3
        '
        'grpTouroperator
        '
        Me.grpTouroperator.Controls.Add(Me.lblPlaats)
        Me.grpTouroperator.Controls.Add(Me.txtPlaats)
        Me.grpTouroperator.Controls.Add(Me.lblPostcode)
        Me.grpTouroperator.Controls.Add(Me.lblChannelmanagerCode)
        Me.grpTouroperator.Controls.Add(Me.txtPostcode)
        Me.grpTouroperator.Controls.Add(Me.lblAdres)
        Me.grpTouroperator.Controls.Add(Me.txtAdres)
        Me.grpTouroperator.Controls.Add(Me.lblLand)
        Me.grpTouroperator.Controls.Add(Me.lblNaam)
        Me.grpTouroperator.Controls.Add(Me.txtNaam)
        Me.grpTouroperator.Controls.Add(Me.cmbLand)
        Me.grpTouroperator.Controls.Add(Me.cmbChannelmanagerCode)
        Me.grpTouroperator.Location = New System.Drawing.Point(22, 23)
        Me.grpTouroperator.Name = "grpTouroperator"
        Me.grpTouroperator.Size = New System.Drawing.Size(393, 211)
        Me.grpTouroperator.TabIndex = 4
        Me.grpTouroperator.Text = "Touroperator"
        '
        'lblPlaats
        '
        Me.lblPlaats.Location = New System.Drawing.Point(98, 123)
        Me.lblPlaats.Name = "lblPlaats"
        Me.lblPlaats.Size = New System.Drawing.Size(33, 13)
        Me.lblPlaats.TabIndex = 13
        Me.lblPlaats.Text = "Plaats:"
        '
        'txtPlaats
        '
        Me.txtPlaats.Location = New System.Drawing.Point(143, 120)
        Me.txtPlaats.Name = "txtPlaats"
        Me.txtPlaats.Size = New System.Drawing.Size(201, 20)
        Me.txtPlaats.TabIndex = 12
        '
        'lblPostcode
        '
        Me.lblPostcode.Location = New System.Drawing.Point(83, 97)
        Me.lblPostcode.Name = "lblPostcode"
        Me.lblPostcode.Size = New System.Drawing.Size(48, 13)
        Me.lblPostcode.TabIndex = 11
        Me.lblPostcode.Text = "Postcode:"
        '
        'lblChannelmanagerCode
        '
        Me.lblChannelmanagerCode.Location = New System.Drawing.Point(21, 173)
        Me.lblChannelmanagerCode.Name = "lblChannelmanagerCode"
        Me.lblChannelmanagerCode.Size = New System.Drawing.Size(108, 13)
        Me.lblChannelmanagerCode.TabIndex = 9
        Me.lblChannelmanagerCode.Text = "Channelmanagercode:"
        '
        'txtPostcode
        '
        Me.txtPostcode.Location = New System.Drawing.Point(143, 94)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(136, 20)
        Me.txtPostcode.TabIndex = 10
        '
        'lblAdres
        '
        Me.lblAdres.Location = New System.Drawing.Point(98, 70)
        Me.lblAdres.Name = "lblAdres"
        Me.lblAdres.Size = New System.Drawing.Size(32, 13)
        Me.lblAdres.TabIndex = 9
        Me.lblAdres.Text = "Adres:"
        '
        'txtAdres
        '
        Me.txtAdres.Location = New System.Drawing.Point(143, 68)
        Me.txtAdres.Name = "txtAdres"
        Me.txtAdres.Size = New System.Drawing.Size(201, 20)
        Me.txtAdres.TabIndex = 8
        '
        'lblLand
        '
        Me.lblLand.Location = New System.Drawing.Point(104, 149)
        Me.lblLand.Name = "lblLand"
        Me.lblLand.Size = New System.Drawing.Size(27, 13)
        Me.lblLand.TabIndex = 7
        Me.lblLand.Text = "Land:"
        '
        'lblNaam
        '
        Me.lblNaam.Location = New System.Drawing.Point(98, 45)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Size = New System.Drawing.Size(31, 13)
        Me.lblNaam.TabIndex = 4
        Me.lblNaam.Text = "Naam:"
        '
        'cmbChannelmanagerCode
        '
        Me.cmbChannelmanagerCode.Location = New System.Drawing.Point(143, 171)
        Me.cmbChannelmanagerCode.Name = "cmbChannelmanagerCode"
        Me.cmbChannelmanagerCode.Size = New System.Drawing.Size(201, 20)
        Me.cmbChannelmanagerCode.TabIndex = 8
        '
        'grpInstellingen
        '
        Me.grpInstellingen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpInstellingen.Controls.Add(Me.chkUitgeschakeld)
        Me.grpInstellingen.Controls.Add(Me.TextEdit5)
        Me.grpInstellingen.Controls.Add(Me.TextEdit4)
        Me.grpInstellingen.Controls.Add(Me.TextEdit3)
        Me.grpInstellingen.Controls.Add(Me.TextEdit2)
        Me.grpInstellingen.Controls.Add(Me.txtVrijveld1)
        Me.grpInstellingen.Controls.Add(Me.LabelControl1)
        Me.grpInstellingen.Controls.Add(Me.CalcEdit1)
        Me.grpInstellingen.Controls.Add(Me.chkVerrekenenMeteigenaar)
        Me.grpInstellingen.Controls.Add(Me.lblProvisie)
        Me.grpInstellingen.Controls.Add(Me.txtProvisie)
        Me.grpInstellingen.Location = New System.Drawing.Point(421, 23)
        Me.grpInstellingen.Name = "grpInstellingen"
        Me.grpInstellingen.Size = New System.Drawing.Size(503, 211)
        Me.grpInstellingen.TabIndex = 14
        Me.grpInstellingen.Text = "Instellingen"
        '
        'chkUitgeschakeld
        '
        Me.chkUitgeschakeld.Location = New System.Drawing.Point(39, 114)
        Me.chkUitgeschakeld.Name = "chkUitgeschakeld"
        Me.chkUitgeschakeld.Properties.Caption = "Uitgeschakeld"
        Me.chkUitgeschakeld.Size = New System.Drawing.Size(217, 20)
        Me.chkUitgeschakeld.TabIndex = 62
        '
        'TextEdit5
        '
        Me.TextEdit5.Location = New System.Drawing.Point(285, 146)
        Me.TextEdit5.Name = "TextEdit5"
        Me.TextEdit5.Properties.NullValuePrompt = "Vrijveld 5"
        Me.TextEdit5.Size = New System.Drawing.Size(201, 20)
        Me.TextEdit5.TabIndex = 17
        '
        'TextEdit4
        '
        Me.TextEdit4.Location = New System.Drawing.Point(285, 120)
        Me.TextEdit4.Name = "TextEdit4"
        Me.TextEdit4.Properties.NullValuePrompt = "Vrijveld 4"
        Me.TextEdit4.Size = New System.Drawing.Size(201, 20)
        Me.TextEdit4.TabIndex = 16
        '
        'TextEdit3
        '
        Me.TextEdit3.Location = New System.Drawing.Point(285, 94)
        Me.TextEdit3.Name = "TextEdit3"
        Me.TextEdit3.Properties.NullValuePrompt = "Vrijveld 3"
        Me.TextEdit3.Size = New System.Drawing.Size(201, 20)
        Me.TextEdit3.TabIndex = 15
        '
        'TextEdit2
        '
        Me.TextEdit2.Location = New System.Drawing.Point(285, 68)
        Me.TextEdit2.Name = "TextEdit2"
        Me.TextEdit2.Properties.NullValuePrompt = "Vrijveld 2"
        Me.TextEdit2.Size = New System.Drawing.Size(201, 20)
        Me.TextEdit2.TabIndex = 14
        '
        'txtVrijveld1
        '
        Me.txtVrijveld1.Location = New System.Drawing.Point(285, 42)
        Me.txtVrijveld1.Name = "txtVrijveld1"
        Me.txtVrijveld1.Properties.NullValuePrompt = "Vrijveld 1"
        Me.txtVrijveld1.Size = New System.Drawing.Size(201, 20)
        Me.txtVrijveld1.TabIndex = 13
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(39, 68)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(18, 13)
        Me.LabelControl1.TabIndex = 12
        Me.LabelControl1.Text = "Btw"
        '
        'CalcEdit1
        '
        Me.CalcEdit1.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.CalcEdit1.Location = New System.Drawing.Point(151, 65)
        Me.CalcEdit1.Name = "CalcEdit1"
        Me.CalcEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CalcEdit1.Properties.DisplayFormat.FormatString = "{0:0.00}%"
        Me.CalcEdit1.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CalcEdit1.Properties.Mask.EditMask = "P"
        Me.CalcEdit1.Size = New System.Drawing.Size(82, 20)
        Me.CalcEdit1.TabIndex = 11
        '
        'chkVerrekenenMeteigenaar
        '
        Me.chkVerrekenenMeteigenaar.Location = New System.Drawing.Point(39, 88)
        Me.chkVerrekenenMeteigenaar.Name = "chkVerrekenenMeteigenaar"
        Me.chkVerrekenenMeteigenaar.Properties.Caption = "Provisie verrekenen met de eigenaar."
        Me.chkVerrekenenMeteigenaar.Size = New System.Drawing.Size(276, 20)
        Me.chkVerrekenenMeteigenaar.TabIndex = 10
        '
        'lblProvisie
        '
        Me.lblProvisie.Location = New System.Drawing.Point(39, 45)
        Me.lblProvisie.Name = "lblProvisie"
        Me.lblProvisie.Size = New System.Drawing.Size(37, 13)
        Me.lblProvisie.TabIndex = 4
        Me.lblProvisie.Text = "Provisie"
        '
        'txtProvisie
        '
        Me.txtProvisie.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtProvisie.Location = New System.Drawing.Point(151, 42)
        Me.txtProvisie.Name = "txtProvisie"
        Me.txtProvisie.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtProvisie.Properties.DisplayFormat.FormatString = "{0:0.00}%"
        Me.txtProvisie.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtProvisie.Properties.Mask.EditMask = "P"
        Me.txtProvisie.Size = New System.Drawing.Size(82, 20)
        Me.txtProvisie.TabIndex = 0
        '
        'TABTouroperators
        '
        Me.TABTouroperators.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TABTouroperators.Location = New System.Drawing.Point(22, 240)
        Me.TABTouroperators.Name = "TABTouroperators"
        Me.TABTouroperators.SelectedTabPage = Me.tabPrijzen
        Me.TABTouroperators.Size = New System.Drawing.Size(902, 382)
        Me.TABTouroperators.TabIndex = 15
        Me.TABTouroperators.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabPrijzen, Me.tabVoorraad, Me.tabKosten, Me.tabActies})
        '
        'tabPrijzen
        '
        Me.tabPrijzen.Controls.Add(Me.GridControlPrijzen)
        Me.tabPrijzen.Name = "tabPrijzen"
        Me.tabPrijzen.PageVisible = False
        Me.tabPrijzen.Size = New System.Drawing.Size(900, 357)
        Me.tabPrijzen.Text = "Prijzen"
        '
        'GridControlPrijzen
        '
        Me.GridControlPrijzen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlPrijzen.Location = New System.Drawing.Point(0, 0)
        Me.GridControlPrijzen.MainView = Me.GridViewPrijzen
        Me.GridControlPrijzen.Name = "GridControlPrijzen"
        Me.GridControlPrijzen.Size = New System.Drawing.Size(900, 357)
        Me.GridControlPrijzen.TabIndex = 0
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
        'tabVoorraad
        '
        Me.tabVoorraad.Controls.Add(Me.GridControlVoorraad)
        Me.tabVoorraad.Name = "tabVoorraad"
        Me.tabVoorraad.PageVisible = False
        Me.tabVoorraad.Size = New System.Drawing.Size(900, 357)
        Me.tabVoorraad.Text = "Voorraad"
        '
        'GridControlVoorraad
        '
        Me.GridControlVoorraad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlVoorraad.Location = New System.Drawing.Point(0, 0)
        Me.GridControlVoorraad.MainView = Me.GridViewVoorraad
        Me.GridControlVoorraad.Name = "GridControlVoorraad"
        Me.GridControlVoorraad.Size = New System.Drawing.Size(900, 357)
        Me.GridControlVoorraad.TabIndex = 1
        Me.GridControlVoorraad.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewVoorraad})
        '
        'GridViewVoorraad
        '
        Me.GridViewVoorraad.DetailHeight = 239
        Me.GridViewVoorraad.FixedLineWidth = 1
        Me.GridViewVoorraad.GridControl = Me.GridControlVoorraad
        Me.GridViewVoorraad.Name = "GridViewVoorraad"
        Me.GridViewVoorraad.OptionsView.ColumnAutoWidth = False
        Me.GridViewVoorraad.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        '
        'tabKosten
        '
        Me.tabKosten.Controls.Add(Me.GridControlCosts)
        Me.tabKosten.Name = "tabKosten"
        Me.tabKosten.Size = New System.Drawing.Size(900, 357)
        Me.tabKosten.Text = "Extra kosten"
        '
        'GridControlCosts
        '
        Me.GridControlCosts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlCosts.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.GridControlCosts.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControlCosts.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControlCosts.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControlCosts.EmbeddedNavigator.Buttons.First.Visible = False
        Me.GridControlCosts.EmbeddedNavigator.Buttons.Last.Visible = False
        Me.GridControlCosts.EmbeddedNavigator.Buttons.Next.Visible = False
        Me.GridControlCosts.EmbeddedNavigator.Buttons.NextPage.Visible = False
        Me.GridControlCosts.EmbeddedNavigator.Buttons.Prev.Visible = False
        Me.GridControlCosts.EmbeddedNavigator.Buttons.PrevPage.Visible = False
        Me.GridControlCosts.Location = New System.Drawing.Point(0, 0)
        Me.GridControlCosts.MainView = Me.GridViewCosts
        Me.GridControlCosts.Name = "GridControlCosts"
        Me.GridControlCosts.Size = New System.Drawing.Size(900, 357)
        Me.GridControlCosts.TabIndex = 1
        Me.GridControlCosts.UseEmbeddedNavigator = True
        Me.GridControlCosts.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewCosts})
        '
        'GridViewCosts
        '
        Me.GridViewCosts.DetailHeight = 239
        Me.GridViewCosts.FixedLineWidth = 1
        Me.GridViewCosts.GridControl = Me.GridControlCosts
        Me.GridViewCosts.Name = "GridViewCosts"
        Me.GridViewCosts.OptionsView.ColumnAutoWidth = False
        Me.GridViewCosts.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewCosts.OptionsView.ShowGroupPanel = False
        '
        'tabActies
        '
        Me.tabActies.Controls.Add(Me.GridControlActies)
        Me.tabActies.Name = "tabActies"
        Me.tabActies.Size = New System.Drawing.Size(900, 357)
        Me.tabActies.Text = "Acties"
        '
        'GridControlActies
        '
        Me.GridControlActies.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlActies.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.GridControlActies.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControlActies.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControlActies.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControlActies.EmbeddedNavigator.Buttons.First.Visible = False
        Me.GridControlActies.EmbeddedNavigator.Buttons.Last.Visible = False
        Me.GridControlActies.EmbeddedNavigator.Buttons.Next.Visible = False
        Me.GridControlActies.EmbeddedNavigator.Buttons.NextPage.Visible = False
        Me.GridControlActies.EmbeddedNavigator.Buttons.Prev.Visible = False
        Me.GridControlActies.EmbeddedNavigator.Buttons.PrevPage.Visible = False
        Me.GridControlActies.Location = New System.Drawing.Point(0, 0)
        Me.GridControlActies.MainView = Me.GridViewActies
        Me.GridControlActies.Name = "GridControlActies"
        Me.GridControlActies.Size = New System.Drawing.Size(900, 357)
        Me.GridControlActies.TabIndex = 2
        Me.GridControlActies.UseEmbeddedNavigator = True
        Me.GridControlActies.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewActies})
        '
        'GridViewActies
        '
        Me.GridViewActies.DetailHeight = 239
        Me.GridViewActies.FixedLineWidth = 1
        Me.GridViewActies.GridControl = Me.GridControlActies
        Me.GridViewActies.Name = "GridViewActies"
        Me.GridViewActies.OptionsView.ColumnAutoWidth = False
        Me.GridViewActies.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewActies.OptionsView.ShowGroupPanel = False
        '
        'usrTouroperatorEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TABTouroperators)
        Me.Controls.Add(Me.grpInstellingen)
        Me.Controls.Add(Me.grpTouroperator)
        Me.Name = "usrTouroperatorEditor"
        Me.Size = New System.Drawing.Size(941, 635)
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLand.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpTouroperator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTouroperator.ResumeLayout(False)
        Me.grpTouroperator.PerformLayout()
        CType(Me.txtPlaats.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPostcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdres.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbChannelmanagerCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpInstellingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInstellingen.ResumeLayout(False)
        Me.grpInstellingen.PerformLayout()
        CType(Me.chkUitgeschakeld.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalcEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVerrekenenMeteigenaar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvisie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TABTouroperators, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TABTouroperators.ResumeLayout(False)
        Me.tabPrijzen.ResumeLayout(False)
        CType(Me.GridControlPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabVoorraad.ResumeLayout(False)
        CType(Me.GridControlVoorraad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewVoorraad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabKosten.ResumeLayout(False)
        CType(Me.GridControlCosts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewCosts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabActies.ResumeLayout(False)
        CType(Me.GridControlActies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewActies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmbLand As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents grpTouroperator As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblLand As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPlaats As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPlaats As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblPostcode As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPostcode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblAdres As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAdres As DevExpress.XtraEditors.TextEdit
    Friend WithEvents grpInstellingen As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblProvisie As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtProvisie As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents TABTouroperators As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabPrijzen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlPrijzen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewPrijzen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabVoorraad As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlVoorraad As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewVoorraad As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblChannelmanagerCode As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkVerrekenenMeteigenaar As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CalcEdit1 As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents tabKosten As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlCosts As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewCosts As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents TextEdit5 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit4 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtVrijveld1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmbChannelmanagerCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkUitgeschakeld As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents tabActies As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlActies As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewActies As DevExpress.XtraGrid.Views.Grid.GridView
End Class
