<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrTaakEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            varInViewUpdate = True
            If (Not components Is Nothing) Then
                components.Dispose()
            End If
            If (Not varController Is Nothing) Then
                varController.RemoveObserver(Me)
                varController.Dispose()
                varController = Nothing
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrTaakEditor))
        Me.gpTaak = New DevExpress.XtraEditors.GroupControl()
        Me.chkStartStop = New DevExpress.XtraEditors.CheckButton()
        Me.cmbDoel = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbBron = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelNaam = New DevExpress.XtraEditors.LabelControl()
        Me.cmbTaak = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.dtActiefVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtActiveringAantal = New DevExpress.XtraEditors.SpinEdit()
        Me.cmbActiveringTermijn = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.cmbActiveringVoorNa = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.cmbActiveringVeld = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSluitingAantal = New DevExpress.XtraEditors.SpinEdit()
        Me.cmbSluitingTermijn = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.cmbSluitingVoorNa = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.cmbSluitingVeld = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.cmbHerhalingTijdstip = New DevExpress.XtraEditors.TimeEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHerhalingAantal = New DevExpress.XtraEditors.SpinEdit()
        Me.chkHerhalen = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbHerhalingTermijn = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.txtExpression = New DevExpress.XtraEditors.MemoEdit()
        Me.btnUitsluiting = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.gpTaak, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpTaak.SuspendLayout()
        CType(Me.cmbDoel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBron.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTaak.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.dtActiefVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtActiefVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtActiveringAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbActiveringTermijn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbActiveringVoorNa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbActiveringVeld.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.txtSluitingAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSluitingTermijn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSluitingVoorNa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSluitingVeld.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.cmbHerhalingTijdstip.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHerhalingAantal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHerhalen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHerhalingTermijn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExpression.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpTaak
        '
        Me.gpTaak.Controls.Add(Me.chkStartStop)
        Me.gpTaak.Controls.Add(Me.cmbDoel)
        Me.gpTaak.Controls.Add(Me.LabelControl3)
        Me.gpTaak.Controls.Add(Me.cmbBron)
        Me.gpTaak.Controls.Add(Me.LabelControl2)
        Me.gpTaak.Controls.Add(Me.LabelControl1)
        Me.gpTaak.Controls.Add(Me.txtNaam)
        Me.gpTaak.Controls.Add(Me.LabelNaam)
        Me.gpTaak.Controls.Add(Me.cmbTaak)
        Me.gpTaak.Location = New System.Drawing.Point(4, 3)
        Me.gpTaak.Name = "gpTaak"
        Me.gpTaak.Size = New System.Drawing.Size(262, 161)
        Me.gpTaak.TabIndex = 0
        Me.gpTaak.Text = "Taak"
        '
        'chkStartStop
        '
        Me.chkStartStop.Checked = True
        Me.chkStartStop.Location = New System.Drawing.Point(181, 8)
        Me.chkStartStop.Margin = New System.Windows.Forms.Padding(2)
        Me.chkStartStop.Name = "chkStartStop"
        Me.chkStartStop.Size = New System.Drawing.Size(76, 24)
        Me.chkStartStop.TabIndex = 10
        Me.chkStartStop.Text = "Starten"
        '
        'cmbDoel
        '
        Me.cmbDoel.Location = New System.Drawing.Point(89, 106)
        Me.cmbDoel.Name = "cmbDoel"
        Me.cmbDoel.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbDoel.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbDoel.Size = New System.Drawing.Size(168, 20)
        Me.cmbDoel.TabIndex = 9
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(15, 108)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(25, 13)
        Me.LabelControl3.TabIndex = 8
        Me.LabelControl3.Text = "Doel:"
        '
        'cmbBron
        '
        Me.cmbBron.Location = New System.Drawing.Point(89, 83)
        Me.cmbBron.Name = "cmbBron"
        Me.cmbBron.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBron.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBron.Size = New System.Drawing.Size(168, 20)
        Me.cmbBron.TabIndex = 7
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(15, 85)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(26, 13)
        Me.LabelControl2.TabIndex = 6
        Me.LabelControl2.Text = "Bron:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(15, 62)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl1.TabIndex = 4
        Me.LabelControl1.Text = "Taak:"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(89, 36)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNaam.Properties.MaxLength = 50
        Me.txtNaam.Size = New System.Drawing.Size(168, 20)
        Me.txtNaam.TabIndex = 3
        '
        'LabelNaam
        '
        Me.LabelNaam.Location = New System.Drawing.Point(15, 37)
        Me.LabelNaam.Name = "LabelNaam"
        Me.LabelNaam.Size = New System.Drawing.Size(31, 13)
        Me.LabelNaam.TabIndex = 2
        Me.LabelNaam.Text = "Naam:"
        '
        'cmbTaak
        '
        Me.cmbTaak.Location = New System.Drawing.Point(89, 60)
        Me.cmbTaak.Name = "cmbTaak"
        Me.cmbTaak.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbTaak.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTaak.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1)})
        Me.cmbTaak.Size = New System.Drawing.Size(168, 20)
        Me.cmbTaak.TabIndex = 5
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 184)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(1106, 411)
        Me.XtraTabControl1.TabIndex = 1
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.GridControl1)
        Me.XtraTabPage1.ImageOptions.Image = CType(resources.GetObject("XtraTabPage1.ImageOptions.Image"), System.Drawing.Image)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1104, 383)
        Me.XtraTabPage1.Text = "Taken"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(0, 3)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ShowOnlyPredefinedDetails = True
        Me.GridControl1.Size = New System.Drawing.Size(1099, 379)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.DetailHeight = 239
        Me.GridView1.FixedLineWidth = 1
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowIncrementalSearch = True
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsDetail.EnableMasterViewMode = False
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.dtActiefVanaf)
        Me.GroupControl1.Controls.Add(Me.LabelControl15)
        Me.GroupControl1.Controls.Add(Me.LabelControl4)
        Me.GroupControl1.Controls.Add(Me.LabelControl5)
        Me.GroupControl1.Controls.Add(Me.LabelControl6)
        Me.GroupControl1.Controls.Add(Me.LabelControl7)
        Me.GroupControl1.Controls.Add(Me.txtActiveringAantal)
        Me.GroupControl1.Controls.Add(Me.cmbActiveringTermijn)
        Me.GroupControl1.Controls.Add(Me.cmbActiveringVoorNa)
        Me.GroupControl1.Controls.Add(Me.cmbActiveringVeld)
        Me.GroupControl1.Location = New System.Drawing.Point(271, 4)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(262, 160)
        Me.GroupControl1.TabIndex = 2
        Me.GroupControl1.Text = "Activering"
        '
        'dtActiefVanaf
        '
        Me.dtActiefVanaf.EditValue = Nothing
        Me.dtActiefVanaf.Location = New System.Drawing.Point(89, 129)
        Me.dtActiefVanaf.Margin = New System.Windows.Forms.Padding(2)
        Me.dtActiefVanaf.Name = "dtActiefVanaf"
        Me.dtActiefVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtActiefVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtActiefVanaf.Size = New System.Drawing.Size(124, 20)
        Me.dtActiefVanaf.TabIndex = 11
        '
        'LabelControl15
        '
        Me.LabelControl15.Location = New System.Drawing.Point(15, 131)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl15.TabIndex = 10
        Me.LabelControl15.Text = "Vanaf:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(15, 108)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl4.TabIndex = 8
        Me.LabelControl4.Text = "Veld:"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(15, 85)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "Voor/Na:"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(15, 62)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl6.TabIndex = 4
        Me.LabelControl6.Text = "Termijn:"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(15, 37)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(31, 13)
        Me.LabelControl7.TabIndex = 2
        Me.LabelControl7.Text = "Aantal"
        '
        'txtActiveringAantal
        '
        Me.txtActiveringAantal.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtActiveringAantal.Location = New System.Drawing.Point(89, 36)
        Me.txtActiveringAantal.Name = "txtActiveringAantal"
        Me.txtActiveringAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtActiveringAantal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtActiveringAantal.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtActiveringAantal.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtActiveringAantal.Size = New System.Drawing.Size(93, 20)
        Me.txtActiveringAantal.TabIndex = 3
        '
        'cmbActiveringTermijn
        '
        Me.cmbActiveringTermijn.Location = New System.Drawing.Point(89, 60)
        Me.cmbActiveringTermijn.Name = "cmbActiveringTermijn"
        Me.cmbActiveringTermijn.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbActiveringTermijn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbActiveringTermijn.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1)})
        Me.cmbActiveringTermijn.Size = New System.Drawing.Size(159, 20)
        Me.cmbActiveringTermijn.TabIndex = 5
        '
        'cmbActiveringVoorNa
        '
        Me.cmbActiveringVoorNa.Location = New System.Drawing.Point(89, 83)
        Me.cmbActiveringVoorNa.Name = "cmbActiveringVoorNa"
        Me.cmbActiveringVoorNa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbActiveringVoorNa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbActiveringVoorNa.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1)})
        Me.cmbActiveringVoorNa.Size = New System.Drawing.Size(159, 20)
        Me.cmbActiveringVoorNa.TabIndex = 7
        '
        'cmbActiveringVeld
        '
        Me.cmbActiveringVeld.Location = New System.Drawing.Point(89, 106)
        Me.cmbActiveringVeld.Name = "cmbActiveringVeld"
        Me.cmbActiveringVeld.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbActiveringVeld.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbActiveringVeld.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1)})
        Me.cmbActiveringVeld.Size = New System.Drawing.Size(159, 20)
        Me.cmbActiveringVeld.TabIndex = 9
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.LabelControl8)
        Me.GroupControl2.Controls.Add(Me.LabelControl9)
        Me.GroupControl2.Controls.Add(Me.LabelControl10)
        Me.GroupControl2.Controls.Add(Me.LabelControl11)
        Me.GroupControl2.Controls.Add(Me.txtSluitingAantal)
        Me.GroupControl2.Controls.Add(Me.cmbSluitingTermijn)
        Me.GroupControl2.Controls.Add(Me.cmbSluitingVoorNa)
        Me.GroupControl2.Controls.Add(Me.cmbSluitingVeld)
        Me.GroupControl2.Location = New System.Drawing.Point(806, 4)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(262, 139)
        Me.GroupControl2.TabIndex = 3
        Me.GroupControl2.Text = "Sluiting"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(15, 108)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl8.TabIndex = 8
        Me.LabelControl8.Text = "Veld:"
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(15, 85)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl9.TabIndex = 6
        Me.LabelControl9.Text = "Voor/Na:"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(15, 62)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl10.TabIndex = 4
        Me.LabelControl10.Text = "Termijn:"
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(15, 37)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(31, 13)
        Me.LabelControl11.TabIndex = 2
        Me.LabelControl11.Text = "Aantal"
        '
        'txtSluitingAantal
        '
        Me.txtSluitingAantal.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSluitingAantal.Location = New System.Drawing.Point(89, 36)
        Me.txtSluitingAantal.Name = "txtSluitingAantal"
        Me.txtSluitingAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSluitingAantal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtSluitingAantal.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtSluitingAantal.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtSluitingAantal.Size = New System.Drawing.Size(93, 20)
        Me.txtSluitingAantal.TabIndex = 3
        '
        'cmbSluitingTermijn
        '
        Me.cmbSluitingTermijn.Location = New System.Drawing.Point(89, 60)
        Me.cmbSluitingTermijn.Name = "cmbSluitingTermijn"
        Me.cmbSluitingTermijn.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbSluitingTermijn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbSluitingTermijn.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1)})
        Me.cmbSluitingTermijn.Size = New System.Drawing.Size(159, 20)
        Me.cmbSluitingTermijn.TabIndex = 5
        '
        'cmbSluitingVoorNa
        '
        Me.cmbSluitingVoorNa.Location = New System.Drawing.Point(89, 83)
        Me.cmbSluitingVoorNa.Name = "cmbSluitingVoorNa"
        Me.cmbSluitingVoorNa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbSluitingVoorNa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbSluitingVoorNa.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1)})
        Me.cmbSluitingVoorNa.Size = New System.Drawing.Size(159, 20)
        Me.cmbSluitingVoorNa.TabIndex = 7
        '
        'cmbSluitingVeld
        '
        Me.cmbSluitingVeld.Location = New System.Drawing.Point(89, 106)
        Me.cmbSluitingVeld.Name = "cmbSluitingVeld"
        Me.cmbSluitingVeld.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbSluitingVeld.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbSluitingVeld.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1)})
        Me.cmbSluitingVeld.Size = New System.Drawing.Size(159, 20)
        Me.cmbSluitingVeld.TabIndex = 9
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.cmbHerhalingTijdstip)
        Me.GroupControl3.Controls.Add(Me.LabelControl13)
        Me.GroupControl3.Controls.Add(Me.LabelControl12)
        Me.GroupControl3.Controls.Add(Me.txtHerhalingAantal)
        Me.GroupControl3.Controls.Add(Me.chkHerhalen)
        Me.GroupControl3.Controls.Add(Me.LabelControl14)
        Me.GroupControl3.Controls.Add(Me.cmbHerhalingTermijn)
        Me.GroupControl3.Location = New System.Drawing.Point(539, 4)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(262, 139)
        Me.GroupControl3.TabIndex = 10
        Me.GroupControl3.Text = "Herhaling"
        '
        'cmbHerhalingTijdstip
        '
        Me.cmbHerhalingTijdstip.EditValue = New Date(2018, 2, 1, 0, 0, 0, 0)
        Me.cmbHerhalingTijdstip.Enabled = False
        Me.cmbHerhalingTijdstip.Location = New System.Drawing.Point(89, 103)
        Me.cmbHerhalingTijdstip.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbHerhalingTijdstip.Name = "cmbHerhalingTijdstip"
        Me.cmbHerhalingTijdstip.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbHerhalingTijdstip.Size = New System.Drawing.Size(67, 20)
        Me.cmbHerhalingTijdstip.TabIndex = 14
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(15, 107)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl13.TabIndex = 13
        Me.LabelControl13.Text = "Tijdstip"
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(15, 61)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(31, 13)
        Me.LabelControl12.TabIndex = 11
        Me.LabelControl12.Text = "Aantal"
        '
        'txtHerhalingAantal
        '
        Me.txtHerhalingAantal.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHerhalingAantal.Enabled = False
        Me.txtHerhalingAantal.Location = New System.Drawing.Point(89, 59)
        Me.txtHerhalingAantal.Name = "txtHerhalingAantal"
        Me.txtHerhalingAantal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtHerhalingAantal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtHerhalingAantal.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtHerhalingAantal.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtHerhalingAantal.Size = New System.Drawing.Size(93, 20)
        Me.txtHerhalingAantal.TabIndex = 12
        '
        'chkHerhalen
        '
        Me.chkHerhalen.Location = New System.Drawing.Point(89, 38)
        Me.chkHerhalen.Margin = New System.Windows.Forms.Padding(2)
        Me.chkHerhalen.Name = "chkHerhalen"
        Me.chkHerhalen.Properties.Caption = "Herhalen"
        Me.chkHerhalen.Size = New System.Drawing.Size(159, 20)
        Me.chkHerhalen.TabIndex = 10
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(15, 84)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl14.TabIndex = 4
        Me.LabelControl14.Text = "Termijn:"
        '
        'cmbHerhalingTermijn
        '
        Me.cmbHerhalingTermijn.Location = New System.Drawing.Point(89, 82)
        Me.cmbHerhalingTermijn.Name = "cmbHerhalingTermijn"
        Me.cmbHerhalingTermijn.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbHerhalingTermijn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbHerhalingTermijn.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", Nothing, -1)})
        Me.cmbHerhalingTermijn.Size = New System.Drawing.Size(159, 20)
        Me.cmbHerhalingTermijn.TabIndex = 5
        '
        'txtExpression
        '
        Me.txtExpression.Location = New System.Drawing.Point(314, 170)
        Me.txtExpression.Name = "txtExpression"
        Me.txtExpression.Properties.ReadOnly = True
        Me.txtExpression.Size = New System.Drawing.Size(754, 34)
        Me.txtExpression.TabIndex = 13
        '
        'btnUitsluiting
        '
        Me.btnUitsluiting.Location = New System.Drawing.Point(270, 170)
        Me.btnUitsluiting.Name = "btnUitsluiting"
        Me.btnUitsluiting.Size = New System.Drawing.Size(39, 34)
        Me.btnUitsluiting.TabIndex = 1
        Me.btnUitsluiting.Text = "Filter"
        '
        'usrTaakEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnUitsluiting)
        Me.Controls.Add(Me.txtExpression)
        Me.Controls.Add(Me.GroupControl3)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.gpTaak)
        Me.Name = "usrTaakEditor"
        Me.Size = New System.Drawing.Size(1112, 610)
        CType(Me.gpTaak, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpTaak.ResumeLayout(False)
        Me.gpTaak.PerformLayout()
        CType(Me.cmbDoel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBron.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTaak.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.dtActiefVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtActiefVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtActiveringAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbActiveringTermijn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbActiveringVoorNa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbActiveringVeld.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.txtSluitingAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSluitingTermijn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSluitingVoorNa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSluitingVeld.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        CType(Me.cmbHerhalingTijdstip.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHerhalingAantal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHerhalen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHerhalingTermijn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExpression.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gpTaak As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmbBron As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbDoel As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtActiveringAantal As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSluitingAantal As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents chkHerhalen As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHerhalingAantal As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents cmbHerhalingTijdstip As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkStartStop As DevExpress.XtraEditors.CheckButton
    Friend WithEvents dtActiefVanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl15 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbActiveringTermijn As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents cmbActiveringVoorNa As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents cmbActiveringVeld As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents cmbSluitingTermijn As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents cmbSluitingVoorNa As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents cmbSluitingVeld As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents cmbHerhalingTermijn As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents cmbTaak As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents txtExpression As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents btnUitsluiting As DevExpress.XtraEditors.SimpleButton
End Class
