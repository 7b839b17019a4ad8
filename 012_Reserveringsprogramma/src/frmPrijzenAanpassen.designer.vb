Partial Class frmPrijzenAanpassen
  Inherits DevExpress.XtraEditors.XtraForm

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrijzenAanpassen))
    Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
    Me.colMark = New DevExpress.XtraTreeList.Columns.TreeListColumn()
    Me.colName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
    Me.colIsGroep = New DevExpress.XtraTreeList.Columns.TreeListColumn()
    Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
    Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
    Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
    Me.txtMinStay = New DevExpress.XtraEditors.SpinEdit()
    Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
    Me.txtAantalNachten = New DevExpress.XtraEditors.SpinEdit()
    Me.dtTotEnMet = New DevExpress.XtraEditors.DateEdit()
    Me.dtVanaf = New DevExpress.XtraEditors.DateEdit()
    Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
    Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
    Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
    Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
    Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
    Me.CheckedListBoxControl1 = New DevExpress.XtraEditors.CheckedListBoxControl()
    Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
    Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
    Me.grpAanpassen = New DevExpress.XtraEditors.GroupControl()
    Me.chkSingleStay = New DevExpress.XtraEditors.CheckEdit()
    Me.txtSingleStayZo = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleStayMa = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleStayZa = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleStayDi = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleStayVr = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleStayWo = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleStayDo = New DevExpress.XtraEditors.CalcEdit()
    Me.chkMetPercentage = New DevExpress.XtraEditors.CheckEdit()
    Me.chkPrijsVerhogen = New DevExpress.XtraEditors.CheckEdit()
    Me.txtPrijsVerhogenZo = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsVerhogenMa = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsVerhogenZa = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsVerhogenDi = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsVerhogenVr = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsVerhogenWo = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsVerhogenDo = New DevExpress.XtraEditors.CalcEdit()
    Me.chkVertrekZo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkVertrekZa = New DevExpress.XtraEditors.CheckEdit()
    Me.chkVertrekVr = New DevExpress.XtraEditors.CheckEdit()
    Me.chkVertrekDo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkVertrekWo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkVertrekDi = New DevExpress.XtraEditors.CheckEdit()
    Me.chkVertrekMa = New DevExpress.XtraEditors.CheckEdit()
    Me.chkVertrekdag = New DevExpress.XtraEditors.CheckEdit()
    Me.chkSluitZo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkSluitZa = New DevExpress.XtraEditors.CheckEdit()
    Me.chkSluitVr = New DevExpress.XtraEditors.CheckEdit()
    Me.chkSluitDo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkSluitWo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkSluitDi = New DevExpress.XtraEditors.CheckEdit()
    Me.chkSluitMa = New DevExpress.XtraEditors.CheckEdit()
    Me.chkSluiten = New DevExpress.XtraEditors.CheckEdit()
    Me.chkAankomstZo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkAankomstZa = New DevExpress.XtraEditors.CheckEdit()
    Me.chkAankomstVr = New DevExpress.XtraEditors.CheckEdit()
    Me.chkAankomstDo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkAankomstWo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkAankomstDi = New DevExpress.XtraEditors.CheckEdit()
    Me.chkAankomstMa = New DevExpress.XtraEditors.CheckEdit()
    Me.chkIsAankomst = New DevExpress.XtraEditors.CheckEdit()
    Me.txtMaxstayZo = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMaxstayZa = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMaxstayVr = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMaxstayDo = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMaxstayWo = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMaxstayDi = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMaxstayMa = New DevExpress.XtraEditors.SpinEdit()
    Me.chkMaxstay = New DevExpress.XtraEditors.CheckEdit()
    Me.txtMinstayZo = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMinstayZa = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMinstayVr = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMinstayDo = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMinstayWo = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMinstayDi = New DevExpress.XtraEditors.SpinEdit()
    Me.txtMinstayMa = New DevExpress.XtraEditors.SpinEdit()
    Me.chkMinstay = New DevExpress.XtraEditors.CheckEdit()
    Me.ChkPrijs = New DevExpress.XtraEditors.CheckEdit()
    Me.ChkZo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkZa = New DevExpress.XtraEditors.CheckEdit()
    Me.chkVr = New DevExpress.XtraEditors.CheckEdit()
    Me.chkDo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkWo = New DevExpress.XtraEditors.CheckEdit()
    Me.chkDi = New DevExpress.XtraEditors.CheckEdit()
    Me.chkMa = New DevExpress.XtraEditors.CheckEdit()
    Me.txtPrijsZo = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsMa = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsZa = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsDi = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsVr = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsWo = New DevExpress.XtraEditors.CalcEdit()
    Me.txtPrijsDo = New DevExpress.XtraEditors.CalcEdit()
    Me.grpCopy = New DevExpress.XtraEditors.GroupControl()
    Me.DateEdit2 = New DevExpress.XtraEditors.DateEdit()
    Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
    Me.chkMetPercetageSingle = New DevExpress.XtraEditors.CheckEdit()
    Me.chkSinglestayVerhogen = New DevExpress.XtraEditors.CheckEdit()
    Me.txtSingleVerhogenZo = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleVerhogenMa = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleVerhogenZa = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleVerhogenDi = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleVerhogenVr = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleVerhogenWo = New DevExpress.XtraEditors.CalcEdit()
    Me.txtSingleVerhogenDo = New DevExpress.XtraEditors.CalcEdit()
    CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupControl1.SuspendLayout()
    CType(Me.txtMinStay.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtAantalNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dtTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dtVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dtVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SplitContainerControl1.Panel1.SuspendLayout()
    CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SplitContainerControl1.Panel2.SuspendLayout()
    Me.SplitContainerControl1.SuspendLayout()
    CType(Me.CheckedListBoxControl1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grpAanpassen, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grpAanpassen.SuspendLayout()
    CType(Me.chkSingleStay.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleStayZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleStayMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleStayZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleStayDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleStayVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleStayWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleStayDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkMetPercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkPrijsVerhogen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsVerhogenZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsVerhogenMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsVerhogenZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsVerhogenDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsVerhogenVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsVerhogenWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsVerhogenDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkVertrekZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkVertrekZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkVertrekVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkVertrekDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkVertrekWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkVertrekDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkVertrekMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkVertrekdag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkSluitZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkSluitZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkSluitVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkSluitDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkSluitWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkSluitDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkSluitMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkSluiten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkAankomstZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkAankomstZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkAankomstVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkAankomstDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkAankomstWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkAankomstDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkAankomstMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkIsAankomst.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMaxstayZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMaxstayZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMaxstayVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMaxstayDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMaxstayWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMaxstayDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMaxstayMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkMaxstay.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMinstayZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMinstayZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMinstayVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMinstayDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMinstayWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMinstayDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtMinstayMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkMinstay.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ChkPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ChkZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPrijsDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.grpCopy, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grpCopy.SuspendLayout()
    CType(Me.DateEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.DateEdit2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkMetPercetageSingle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkSinglestayVerhogen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleVerhogenZo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleVerhogenMa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleVerhogenZa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleVerhogenDi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleVerhogenVr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleVerhogenWo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSingleVerhogenDo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'TreeList1
    '
    Me.TreeList1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.TreeList1.CheckBoxFieldName = "Mark"
    Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colMark, Me.colName, Me.colIsGroep})
    Me.TreeList1.DataSource = Me.BindingSource1
    Me.TreeList1.Location = New System.Drawing.Point(0, 0)
    Me.TreeList1.Name = "TreeList1"
    Me.TreeList1.OptionsBehavior.AllowRecursiveNodeChecking = True
    Me.TreeList1.OptionsView.CheckBoxStyle = DevExpress.XtraTreeList.DefaultNodeCheckBoxStyle.Check
    Me.TreeList1.OptionsView.RootCheckBoxStyle = DevExpress.XtraTreeList.NodeCheckBoxStyle.Radio
    Me.TreeList1.Size = New System.Drawing.Size(254, 496)
    Me.TreeList1.TabIndex = 0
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
    Me.BindingSource1.DataSource = GetType(System.Void)
    '
    'GroupControl1
    '
    Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupControl1.Controls.Add(Me.LabelControl5)
    Me.GroupControl1.Controls.Add(Me.txtMinStay)
    Me.GroupControl1.Controls.Add(Me.LabelControl3)
    Me.GroupControl1.Controls.Add(Me.txtAantalNachten)
    Me.GroupControl1.Controls.Add(Me.dtTotEnMet)
    Me.GroupControl1.Controls.Add(Me.dtVanaf)
    Me.GroupControl1.Controls.Add(Me.LabelControl2)
    Me.GroupControl1.Controls.Add(Me.LabelControl1)
    Me.GroupControl1.Location = New System.Drawing.Point(14, 3)
    Me.GroupControl1.Name = "GroupControl1"
    Me.GroupControl1.Size = New System.Drawing.Size(711, 93)
    Me.GroupControl1.TabIndex = 0
    Me.GroupControl1.Text = "Filter"
    '
    'LabelControl5
    '
    Me.LabelControl5.Location = New System.Drawing.Point(380, 29)
    Me.LabelControl5.Name = "LabelControl5"
    Me.LabelControl5.Size = New System.Drawing.Size(40, 13)
    Me.LabelControl5.TabIndex = 7
    Me.LabelControl5.Text = "Min stay"
    '
    'txtMinStay
    '
    Me.txtMinStay.EditValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
    Me.txtMinStay.Location = New System.Drawing.Point(426, 26)
    Me.txtMinStay.Name = "txtMinStay"
    Me.txtMinStay.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMinStay.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMinStay.Properties.IsFloatValue = False
    Me.txtMinStay.Properties.Mask.EditMask = "N00"
    Me.txtMinStay.Size = New System.Drawing.Size(66, 20)
    Me.txtMinStay.TabIndex = 3
    '
    'LabelControl3
    '
    Me.LabelControl3.Location = New System.Drawing.Point(190, 29)
    Me.LabelControl3.Name = "LabelControl3"
    Me.LabelControl3.Size = New System.Drawing.Size(73, 13)
    Me.LabelControl3.TabIndex = 5
    Me.LabelControl3.Text = "Aantal nachten"
    '
    'txtAantalNachten
    '
    Me.txtAantalNachten.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
    Me.txtAantalNachten.Location = New System.Drawing.Point(269, 26)
    Me.txtAantalNachten.Name = "txtAantalNachten"
    Me.txtAantalNachten.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtAantalNachten.Size = New System.Drawing.Size(66, 20)
    Me.txtAantalNachten.TabIndex = 2
    '
    'dtTotEnMet
    '
    Me.dtTotEnMet.EditValue = Nothing
    Me.dtTotEnMet.Location = New System.Drawing.Point(71, 54)
    Me.dtTotEnMet.Name = "dtTotEnMet"
    Me.dtTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.dtTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.dtTotEnMet.Size = New System.Drawing.Size(100, 20)
    Me.dtTotEnMet.TabIndex = 1
    '
    'dtVanaf
    '
    Me.dtVanaf.EditValue = Nothing
    Me.dtVanaf.Location = New System.Drawing.Point(71, 26)
    Me.dtVanaf.Name = "dtVanaf"
    Me.dtVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.dtVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.dtVanaf.Size = New System.Drawing.Size(100, 20)
    Me.dtVanaf.TabIndex = 0
    '
    'LabelControl2
    '
    Me.LabelControl2.Location = New System.Drawing.Point(13, 57)
    Me.LabelControl2.Name = "LabelControl2"
    Me.LabelControl2.Size = New System.Drawing.Size(52, 13)
    Me.LabelControl2.TabIndex = 1
    Me.LabelControl2.Text = "Tot en met"
    '
    'LabelControl1
    '
    Me.LabelControl1.Location = New System.Drawing.Point(13, 29)
    Me.LabelControl1.Name = "LabelControl1"
    Me.LabelControl1.Size = New System.Drawing.Size(29, 13)
    Me.LabelControl1.TabIndex = 0
    Me.LabelControl1.Text = "Vanaf"
    '
    'SplitContainerControl1
    '
    Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
    Me.SplitContainerControl1.Name = "SplitContainerControl1"
    '
    'SplitContainerControl1.Panel1
    '
    Me.SplitContainerControl1.Panel1.Controls.Add(Me.SimpleButton4)
    Me.SplitContainerControl1.Panel1.Controls.Add(Me.SimpleButton3)
    Me.SplitContainerControl1.Panel1.Controls.Add(Me.TreeList1)
    Me.SplitContainerControl1.Panel1.Text = "Panel1"
    '
    'SplitContainerControl1.Panel2
    '
    Me.SplitContainerControl1.Panel2.Controls.Add(Me.CheckedListBoxControl1)
    Me.SplitContainerControl1.Panel2.Controls.Add(Me.SimpleButton2)
    Me.SplitContainerControl1.Panel2.Controls.Add(Me.SimpleButton1)
    Me.SplitContainerControl1.Panel2.Controls.Add(Me.grpAanpassen)
    Me.SplitContainerControl1.Panel2.Controls.Add(Me.GroupControl1)
    Me.SplitContainerControl1.Panel2.Controls.Add(Me.grpCopy)
    Me.SplitContainerControl1.Panel2.Text = "Panel2"
    Me.SplitContainerControl1.Size = New System.Drawing.Size(994, 528)
    Me.SplitContainerControl1.SplitterPosition = 254
    Me.SplitContainerControl1.TabIndex = 2
    '
    'SimpleButton4
    '
    Me.SimpleButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SimpleButton4.Location = New System.Drawing.Point(142, 500)
    Me.SimpleButton4.Name = "SimpleButton4"
    Me.SimpleButton4.Size = New System.Drawing.Size(111, 23)
    Me.SimpleButton4.TabIndex = 5
    Me.SimpleButton4.Text = "Alles aanvinken"
    '
    'SimpleButton3
    '
    Me.SimpleButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.SimpleButton3.Location = New System.Drawing.Point(4, 500)
    Me.SimpleButton3.Name = "SimpleButton3"
    Me.SimpleButton3.Size = New System.Drawing.Size(111, 23)
    Me.SimpleButton3.TabIndex = 4
    Me.SimpleButton3.Text = "Alles uitvinken"
    '
    'CheckedListBoxControl1
    '
    Me.CheckedListBoxControl1.CheckMode = DevExpress.XtraEditors.CheckMode.[Single]
    Me.CheckedListBoxControl1.CheckOnClick = True
    Me.CheckedListBoxControl1.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.CircleCheck
    Me.CheckedListBoxControl1.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("0", "Aanpassingen", System.Windows.Forms.CheckState.Checked), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", "Kopieëren")})
    Me.CheckedListBoxControl1.Location = New System.Drawing.Point(14, 102)
    Me.CheckedListBoxControl1.Name = "CheckedListBoxControl1"
    Me.CheckedListBoxControl1.Size = New System.Drawing.Size(711, 47)
    Me.CheckedListBoxControl1.TabIndex = 4
    '
    'SimpleButton2
    '
    Me.SimpleButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SimpleButton2.Location = New System.Drawing.Point(569, 493)
    Me.SimpleButton2.Name = "SimpleButton2"
    Me.SimpleButton2.Size = New System.Drawing.Size(75, 23)
    Me.SimpleButton2.TabIndex = 3
    Me.SimpleButton2.Text = "Ok"
    '
    'SimpleButton1
    '
    Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SimpleButton1.Location = New System.Drawing.Point(650, 493)
    Me.SimpleButton1.Name = "SimpleButton1"
    Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
    Me.SimpleButton1.TabIndex = 2
    Me.SimpleButton1.Text = "Annuleren"
    '
    'grpAanpassen
    '
    Me.grpAanpassen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grpAanpassen.Controls.Add(Me.chkMetPercetageSingle)
    Me.grpAanpassen.Controls.Add(Me.chkSinglestayVerhogen)
    Me.grpAanpassen.Controls.Add(Me.txtSingleVerhogenZo)
    Me.grpAanpassen.Controls.Add(Me.txtSingleVerhogenMa)
    Me.grpAanpassen.Controls.Add(Me.txtSingleVerhogenZa)
    Me.grpAanpassen.Controls.Add(Me.txtSingleVerhogenDi)
    Me.grpAanpassen.Controls.Add(Me.txtSingleVerhogenVr)
    Me.grpAanpassen.Controls.Add(Me.txtSingleVerhogenWo)
    Me.grpAanpassen.Controls.Add(Me.txtSingleVerhogenDo)
    Me.grpAanpassen.Controls.Add(Me.chkSingleStay)
    Me.grpAanpassen.Controls.Add(Me.txtSingleStayZo)
    Me.grpAanpassen.Controls.Add(Me.txtSingleStayMa)
    Me.grpAanpassen.Controls.Add(Me.txtSingleStayZa)
    Me.grpAanpassen.Controls.Add(Me.txtSingleStayDi)
    Me.grpAanpassen.Controls.Add(Me.txtSingleStayVr)
    Me.grpAanpassen.Controls.Add(Me.txtSingleStayWo)
    Me.grpAanpassen.Controls.Add(Me.txtSingleStayDo)
    Me.grpAanpassen.Controls.Add(Me.chkMetPercentage)
    Me.grpAanpassen.Controls.Add(Me.chkPrijsVerhogen)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsVerhogenZo)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsVerhogenMa)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsVerhogenZa)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsVerhogenDi)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsVerhogenVr)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsVerhogenWo)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsVerhogenDo)
    Me.grpAanpassen.Controls.Add(Me.chkVertrekZo)
    Me.grpAanpassen.Controls.Add(Me.chkVertrekZa)
    Me.grpAanpassen.Controls.Add(Me.chkVertrekVr)
    Me.grpAanpassen.Controls.Add(Me.chkVertrekDo)
    Me.grpAanpassen.Controls.Add(Me.chkVertrekWo)
    Me.grpAanpassen.Controls.Add(Me.chkVertrekDi)
    Me.grpAanpassen.Controls.Add(Me.chkVertrekMa)
    Me.grpAanpassen.Controls.Add(Me.chkVertrekdag)
    Me.grpAanpassen.Controls.Add(Me.chkSluitZo)
    Me.grpAanpassen.Controls.Add(Me.chkSluitZa)
    Me.grpAanpassen.Controls.Add(Me.chkSluitVr)
    Me.grpAanpassen.Controls.Add(Me.chkSluitDo)
    Me.grpAanpassen.Controls.Add(Me.chkSluitWo)
    Me.grpAanpassen.Controls.Add(Me.chkSluitDi)
    Me.grpAanpassen.Controls.Add(Me.chkSluitMa)
    Me.grpAanpassen.Controls.Add(Me.chkSluiten)
    Me.grpAanpassen.Controls.Add(Me.chkAankomstZo)
    Me.grpAanpassen.Controls.Add(Me.chkAankomstZa)
    Me.grpAanpassen.Controls.Add(Me.chkAankomstVr)
    Me.grpAanpassen.Controls.Add(Me.chkAankomstDo)
    Me.grpAanpassen.Controls.Add(Me.chkAankomstWo)
    Me.grpAanpassen.Controls.Add(Me.chkAankomstDi)
    Me.grpAanpassen.Controls.Add(Me.chkAankomstMa)
    Me.grpAanpassen.Controls.Add(Me.chkIsAankomst)
    Me.grpAanpassen.Controls.Add(Me.txtMaxstayZo)
    Me.grpAanpassen.Controls.Add(Me.txtMaxstayZa)
    Me.grpAanpassen.Controls.Add(Me.txtMaxstayVr)
    Me.grpAanpassen.Controls.Add(Me.txtMaxstayDo)
    Me.grpAanpassen.Controls.Add(Me.txtMaxstayWo)
    Me.grpAanpassen.Controls.Add(Me.txtMaxstayDi)
    Me.grpAanpassen.Controls.Add(Me.txtMaxstayMa)
    Me.grpAanpassen.Controls.Add(Me.chkMaxstay)
    Me.grpAanpassen.Controls.Add(Me.txtMinstayZo)
    Me.grpAanpassen.Controls.Add(Me.txtMinstayZa)
    Me.grpAanpassen.Controls.Add(Me.txtMinstayVr)
    Me.grpAanpassen.Controls.Add(Me.txtMinstayDo)
    Me.grpAanpassen.Controls.Add(Me.txtMinstayWo)
    Me.grpAanpassen.Controls.Add(Me.txtMinstayDi)
    Me.grpAanpassen.Controls.Add(Me.txtMinstayMa)
    Me.grpAanpassen.Controls.Add(Me.chkMinstay)
    Me.grpAanpassen.Controls.Add(Me.ChkPrijs)
    Me.grpAanpassen.Controls.Add(Me.ChkZo)
    Me.grpAanpassen.Controls.Add(Me.chkZa)
    Me.grpAanpassen.Controls.Add(Me.chkVr)
    Me.grpAanpassen.Controls.Add(Me.chkDo)
    Me.grpAanpassen.Controls.Add(Me.chkWo)
    Me.grpAanpassen.Controls.Add(Me.chkDi)
    Me.grpAanpassen.Controls.Add(Me.chkMa)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsZo)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsMa)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsZa)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsDi)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsVr)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsWo)
    Me.grpAanpassen.Controls.Add(Me.txtPrijsDo)
    Me.grpAanpassen.Location = New System.Drawing.Point(14, 157)
    Me.grpAanpassen.Name = "grpAanpassen"
    Me.grpAanpassen.Size = New System.Drawing.Size(711, 330)
    Me.grpAanpassen.TabIndex = 1
    Me.grpAanpassen.Text = "Aanpassingen"
    '
    'chkSingleStay
    '
    Me.chkSingleStay.Location = New System.Drawing.Point(13, 73)
    Me.chkSingleStay.Name = "chkSingleStay"
    Me.chkSingleStay.Properties.Caption = "Singlestay"
    Me.chkSingleStay.Size = New System.Drawing.Size(79, 20)
    Me.chkSingleStay.TabIndex = 71
    '
    'txtSingleStayZo
    '
    Me.txtSingleStayZo.Location = New System.Drawing.Point(571, 73)
    Me.txtSingleStayZo.Name = "txtSingleStayZo"
    Me.txtSingleStayZo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleStayZo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleStayZo.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleStayZo.TabIndex = 70
    '
    'txtSingleStayMa
    '
    Me.txtSingleStayMa.Location = New System.Drawing.Point(127, 73)
    Me.txtSingleStayMa.Name = "txtSingleStayMa"
    Me.txtSingleStayMa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleStayMa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleStayMa.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleStayMa.TabIndex = 64
    '
    'txtSingleStayZa
    '
    Me.txtSingleStayZa.Location = New System.Drawing.Point(497, 73)
    Me.txtSingleStayZa.Name = "txtSingleStayZa"
    Me.txtSingleStayZa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleStayZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleStayZa.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleStayZa.TabIndex = 69
    '
    'txtSingleStayDi
    '
    Me.txtSingleStayDi.Location = New System.Drawing.Point(201, 73)
    Me.txtSingleStayDi.Name = "txtSingleStayDi"
    Me.txtSingleStayDi.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleStayDi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleStayDi.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleStayDi.TabIndex = 65
    '
    'txtSingleStayVr
    '
    Me.txtSingleStayVr.Location = New System.Drawing.Point(423, 73)
    Me.txtSingleStayVr.Name = "txtSingleStayVr"
    Me.txtSingleStayVr.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleStayVr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleStayVr.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleStayVr.TabIndex = 68
    '
    'txtSingleStayWo
    '
    Me.txtSingleStayWo.Location = New System.Drawing.Point(275, 73)
    Me.txtSingleStayWo.Name = "txtSingleStayWo"
    Me.txtSingleStayWo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleStayWo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleStayWo.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleStayWo.TabIndex = 66
    '
    'txtSingleStayDo
    '
    Me.txtSingleStayDo.Location = New System.Drawing.Point(349, 73)
    Me.txtSingleStayDo.Name = "txtSingleStayDo"
    Me.txtSingleStayDo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleStayDo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleStayDo.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleStayDo.TabIndex = 67
    '
    'chkMetPercentage
    '
    Me.chkMetPercentage.Location = New System.Drawing.Point(645, 151)
    Me.chkMetPercentage.Name = "chkMetPercentage"
    Me.chkMetPercentage.Properties.Caption = "met %"
    Me.chkMetPercentage.Size = New System.Drawing.Size(94, 20)
    Me.chkMetPercentage.TabIndex = 63
    '
    'chkPrijsVerhogen
    '
    Me.chkPrijsVerhogen.Location = New System.Drawing.Point(13, 151)
    Me.chkPrijsVerhogen.Name = "chkPrijsVerhogen"
    Me.chkPrijsVerhogen.Properties.Caption = "Prijs verhogen"
    Me.chkPrijsVerhogen.Size = New System.Drawing.Size(94, 20)
    Me.chkPrijsVerhogen.TabIndex = 62
    '
    'txtPrijsVerhogenZo
    '
    Me.txtPrijsVerhogenZo.Location = New System.Drawing.Point(571, 151)
    Me.txtPrijsVerhogenZo.Name = "txtPrijsVerhogenZo"
    Me.txtPrijsVerhogenZo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsVerhogenZo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsVerhogenZo.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsVerhogenZo.TabIndex = 61
    '
    'txtPrijsVerhogenMa
    '
    Me.txtPrijsVerhogenMa.Location = New System.Drawing.Point(127, 151)
    Me.txtPrijsVerhogenMa.Name = "txtPrijsVerhogenMa"
    Me.txtPrijsVerhogenMa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsVerhogenMa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsVerhogenMa.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsVerhogenMa.TabIndex = 55
    '
    'txtPrijsVerhogenZa
    '
    Me.txtPrijsVerhogenZa.Location = New System.Drawing.Point(497, 151)
    Me.txtPrijsVerhogenZa.Name = "txtPrijsVerhogenZa"
    Me.txtPrijsVerhogenZa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsVerhogenZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsVerhogenZa.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsVerhogenZa.TabIndex = 60
    '
    'txtPrijsVerhogenDi
    '
    Me.txtPrijsVerhogenDi.Location = New System.Drawing.Point(201, 151)
    Me.txtPrijsVerhogenDi.Name = "txtPrijsVerhogenDi"
    Me.txtPrijsVerhogenDi.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsVerhogenDi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsVerhogenDi.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsVerhogenDi.TabIndex = 56
    '
    'txtPrijsVerhogenVr
    '
    Me.txtPrijsVerhogenVr.Location = New System.Drawing.Point(423, 151)
    Me.txtPrijsVerhogenVr.Name = "txtPrijsVerhogenVr"
    Me.txtPrijsVerhogenVr.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsVerhogenVr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsVerhogenVr.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsVerhogenVr.TabIndex = 59
    '
    'txtPrijsVerhogenWo
    '
    Me.txtPrijsVerhogenWo.Location = New System.Drawing.Point(275, 151)
    Me.txtPrijsVerhogenWo.Name = "txtPrijsVerhogenWo"
    Me.txtPrijsVerhogenWo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsVerhogenWo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsVerhogenWo.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsVerhogenWo.TabIndex = 57
    '
    'txtPrijsVerhogenDo
    '
    Me.txtPrijsVerhogenDo.Location = New System.Drawing.Point(349, 151)
    Me.txtPrijsVerhogenDo.Name = "txtPrijsVerhogenDo"
    Me.txtPrijsVerhogenDo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsVerhogenDo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsVerhogenDo.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsVerhogenDo.TabIndex = 58
    '
    'chkVertrekZo
    '
    Me.chkVertrekZo.Location = New System.Drawing.Point(571, 255)
    Me.chkVertrekZo.Name = "chkVertrekZo"
    Me.chkVertrekZo.Properties.AllowGrayed = True
    Me.chkVertrekZo.Properties.Caption = " "
    Me.chkVertrekZo.Size = New System.Drawing.Size(68, 20)
    Me.chkVertrekZo.TabIndex = 53
    '
    'chkVertrekZa
    '
    Me.chkVertrekZa.Location = New System.Drawing.Point(497, 255)
    Me.chkVertrekZa.Name = "chkVertrekZa"
    Me.chkVertrekZa.Properties.AllowGrayed = True
    Me.chkVertrekZa.Properties.Caption = " "
    Me.chkVertrekZa.Size = New System.Drawing.Size(68, 20)
    Me.chkVertrekZa.TabIndex = 52
    '
    'chkVertrekVr
    '
    Me.chkVertrekVr.Location = New System.Drawing.Point(423, 255)
    Me.chkVertrekVr.Name = "chkVertrekVr"
    Me.chkVertrekVr.Properties.AllowGrayed = True
    Me.chkVertrekVr.Properties.Caption = " "
    Me.chkVertrekVr.Size = New System.Drawing.Size(68, 20)
    Me.chkVertrekVr.TabIndex = 51
    '
    'chkVertrekDo
    '
    Me.chkVertrekDo.Location = New System.Drawing.Point(349, 255)
    Me.chkVertrekDo.Name = "chkVertrekDo"
    Me.chkVertrekDo.Properties.AllowGrayed = True
    Me.chkVertrekDo.Properties.Caption = " "
    Me.chkVertrekDo.Size = New System.Drawing.Size(68, 20)
    Me.chkVertrekDo.TabIndex = 50
    '
    'chkVertrekWo
    '
    Me.chkVertrekWo.Location = New System.Drawing.Point(275, 255)
    Me.chkVertrekWo.Name = "chkVertrekWo"
    Me.chkVertrekWo.Properties.AllowGrayed = True
    Me.chkVertrekWo.Properties.Caption = " "
    Me.chkVertrekWo.Size = New System.Drawing.Size(68, 20)
    Me.chkVertrekWo.TabIndex = 49
    '
    'chkVertrekDi
    '
    Me.chkVertrekDi.Location = New System.Drawing.Point(201, 255)
    Me.chkVertrekDi.Name = "chkVertrekDi"
    Me.chkVertrekDi.Properties.AllowGrayed = True
    Me.chkVertrekDi.Properties.Caption = " "
    Me.chkVertrekDi.Size = New System.Drawing.Size(68, 20)
    Me.chkVertrekDi.TabIndex = 48
    '
    'chkVertrekMa
    '
    Me.chkVertrekMa.Location = New System.Drawing.Point(127, 255)
    Me.chkVertrekMa.Name = "chkVertrekMa"
    Me.chkVertrekMa.Properties.AllowGrayed = True
    Me.chkVertrekMa.Properties.Caption = " "
    Me.chkVertrekMa.Size = New System.Drawing.Size(68, 20)
    Me.chkVertrekMa.TabIndex = 47
    '
    'chkVertrekdag
    '
    Me.chkVertrekdag.Location = New System.Drawing.Point(13, 255)
    Me.chkVertrekdag.Name = "chkVertrekdag"
    Me.chkVertrekdag.Properties.Caption = "Vertrekdag"
    Me.chkVertrekdag.Size = New System.Drawing.Size(94, 20)
    Me.chkVertrekdag.TabIndex = 54
    '
    'chkSluitZo
    '
    Me.chkSluitZo.Location = New System.Drawing.Point(571, 281)
    Me.chkSluitZo.Name = "chkSluitZo"
    Me.chkSluitZo.Properties.AllowGrayed = True
    Me.chkSluitZo.Properties.Caption = " "
    Me.chkSluitZo.Size = New System.Drawing.Size(68, 20)
    Me.chkSluitZo.TabIndex = 34
    '
    'chkSluitZa
    '
    Me.chkSluitZa.Location = New System.Drawing.Point(497, 281)
    Me.chkSluitZa.Name = "chkSluitZa"
    Me.chkSluitZa.Properties.AllowGrayed = True
    Me.chkSluitZa.Properties.Caption = " "
    Me.chkSluitZa.Size = New System.Drawing.Size(68, 20)
    Me.chkSluitZa.TabIndex = 33
    '
    'chkSluitVr
    '
    Me.chkSluitVr.Location = New System.Drawing.Point(423, 281)
    Me.chkSluitVr.Name = "chkSluitVr"
    Me.chkSluitVr.Properties.AllowGrayed = True
    Me.chkSluitVr.Properties.Caption = " "
    Me.chkSluitVr.Size = New System.Drawing.Size(68, 20)
    Me.chkSluitVr.TabIndex = 32
    '
    'chkSluitDo
    '
    Me.chkSluitDo.Location = New System.Drawing.Point(349, 281)
    Me.chkSluitDo.Name = "chkSluitDo"
    Me.chkSluitDo.Properties.AllowGrayed = True
    Me.chkSluitDo.Properties.Caption = " "
    Me.chkSluitDo.Size = New System.Drawing.Size(68, 20)
    Me.chkSluitDo.TabIndex = 31
    '
    'chkSluitWo
    '
    Me.chkSluitWo.Location = New System.Drawing.Point(275, 281)
    Me.chkSluitWo.Name = "chkSluitWo"
    Me.chkSluitWo.Properties.AllowGrayed = True
    Me.chkSluitWo.Properties.Caption = " "
    Me.chkSluitWo.Size = New System.Drawing.Size(68, 20)
    Me.chkSluitWo.TabIndex = 30
    '
    'chkSluitDi
    '
    Me.chkSluitDi.Location = New System.Drawing.Point(201, 281)
    Me.chkSluitDi.Name = "chkSluitDi"
    Me.chkSluitDi.Properties.AllowGrayed = True
    Me.chkSluitDi.Properties.Caption = " "
    Me.chkSluitDi.Size = New System.Drawing.Size(68, 20)
    Me.chkSluitDi.TabIndex = 29
    '
    'chkSluitMa
    '
    Me.chkSluitMa.Location = New System.Drawing.Point(127, 281)
    Me.chkSluitMa.Name = "chkSluitMa"
    Me.chkSluitMa.Properties.AllowGrayed = True
    Me.chkSluitMa.Properties.Caption = " "
    Me.chkSluitMa.Size = New System.Drawing.Size(68, 20)
    Me.chkSluitMa.TabIndex = 28
    '
    'chkSluiten
    '
    Me.chkSluiten.Location = New System.Drawing.Point(13, 281)
    Me.chkSluiten.Name = "chkSluiten"
    Me.chkSluiten.Properties.Caption = "Sluiten"
    Me.chkSluiten.Size = New System.Drawing.Size(94, 20)
    Me.chkSluiten.TabIndex = 46
    '
    'chkAankomstZo
    '
    Me.chkAankomstZo.Location = New System.Drawing.Point(571, 229)
    Me.chkAankomstZo.Name = "chkAankomstZo"
    Me.chkAankomstZo.Properties.AllowGrayed = True
    Me.chkAankomstZo.Properties.Caption = " "
    Me.chkAankomstZo.Size = New System.Drawing.Size(68, 20)
    Me.chkAankomstZo.TabIndex = 27
    '
    'chkAankomstZa
    '
    Me.chkAankomstZa.Location = New System.Drawing.Point(497, 229)
    Me.chkAankomstZa.Name = "chkAankomstZa"
    Me.chkAankomstZa.Properties.AllowGrayed = True
    Me.chkAankomstZa.Properties.Caption = " "
    Me.chkAankomstZa.Size = New System.Drawing.Size(68, 20)
    Me.chkAankomstZa.TabIndex = 26
    '
    'chkAankomstVr
    '
    Me.chkAankomstVr.Location = New System.Drawing.Point(423, 229)
    Me.chkAankomstVr.Name = "chkAankomstVr"
    Me.chkAankomstVr.Properties.AllowGrayed = True
    Me.chkAankomstVr.Properties.Caption = " "
    Me.chkAankomstVr.Size = New System.Drawing.Size(68, 20)
    Me.chkAankomstVr.TabIndex = 25
    '
    'chkAankomstDo
    '
    Me.chkAankomstDo.Location = New System.Drawing.Point(349, 229)
    Me.chkAankomstDo.Name = "chkAankomstDo"
    Me.chkAankomstDo.Properties.AllowGrayed = True
    Me.chkAankomstDo.Properties.Caption = " "
    Me.chkAankomstDo.Size = New System.Drawing.Size(68, 20)
    Me.chkAankomstDo.TabIndex = 24
    '
    'chkAankomstWo
    '
    Me.chkAankomstWo.Location = New System.Drawing.Point(275, 229)
    Me.chkAankomstWo.Name = "chkAankomstWo"
    Me.chkAankomstWo.Properties.AllowGrayed = True
    Me.chkAankomstWo.Properties.Caption = " "
    Me.chkAankomstWo.Size = New System.Drawing.Size(68, 20)
    Me.chkAankomstWo.TabIndex = 23
    '
    'chkAankomstDi
    '
    Me.chkAankomstDi.Location = New System.Drawing.Point(201, 229)
    Me.chkAankomstDi.Name = "chkAankomstDi"
    Me.chkAankomstDi.Properties.AllowGrayed = True
    Me.chkAankomstDi.Properties.Caption = " "
    Me.chkAankomstDi.Size = New System.Drawing.Size(68, 20)
    Me.chkAankomstDi.TabIndex = 22
    '
    'chkAankomstMa
    '
    Me.chkAankomstMa.Location = New System.Drawing.Point(127, 229)
    Me.chkAankomstMa.Name = "chkAankomstMa"
    Me.chkAankomstMa.Properties.AllowGrayed = True
    Me.chkAankomstMa.Properties.Caption = " "
    Me.chkAankomstMa.Size = New System.Drawing.Size(68, 20)
    Me.chkAankomstMa.TabIndex = 21
    '
    'chkIsAankomst
    '
    Me.chkIsAankomst.Location = New System.Drawing.Point(13, 229)
    Me.chkIsAankomst.Name = "chkIsAankomst"
    Me.chkIsAankomst.Properties.Caption = "Aankomstdag"
    Me.chkIsAankomst.Size = New System.Drawing.Size(94, 20)
    Me.chkIsAankomst.TabIndex = 45
    '
    'txtMaxstayZo
    '
    Me.txtMaxstayZo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMaxstayZo.Location = New System.Drawing.Point(571, 203)
    Me.txtMaxstayZo.Name = "txtMaxstayZo"
    Me.txtMaxstayZo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMaxstayZo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMaxstayZo.Properties.IsFloatValue = False
    Me.txtMaxstayZo.Properties.Mask.EditMask = "N00"
    Me.txtMaxstayZo.Size = New System.Drawing.Size(68, 20)
    Me.txtMaxstayZo.TabIndex = 20
    '
    'txtMaxstayZa
    '
    Me.txtMaxstayZa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMaxstayZa.Location = New System.Drawing.Point(497, 203)
    Me.txtMaxstayZa.Name = "txtMaxstayZa"
    Me.txtMaxstayZa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMaxstayZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMaxstayZa.Properties.IsFloatValue = False
    Me.txtMaxstayZa.Properties.Mask.EditMask = "N00"
    Me.txtMaxstayZa.Size = New System.Drawing.Size(68, 20)
    Me.txtMaxstayZa.TabIndex = 19
    '
    'txtMaxstayVr
    '
    Me.txtMaxstayVr.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMaxstayVr.Location = New System.Drawing.Point(423, 203)
    Me.txtMaxstayVr.Name = "txtMaxstayVr"
    Me.txtMaxstayVr.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMaxstayVr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMaxstayVr.Properties.IsFloatValue = False
    Me.txtMaxstayVr.Properties.Mask.EditMask = "N00"
    Me.txtMaxstayVr.Size = New System.Drawing.Size(68, 20)
    Me.txtMaxstayVr.TabIndex = 18
    '
    'txtMaxstayDo
    '
    Me.txtMaxstayDo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMaxstayDo.Location = New System.Drawing.Point(349, 203)
    Me.txtMaxstayDo.Name = "txtMaxstayDo"
    Me.txtMaxstayDo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMaxstayDo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMaxstayDo.Properties.IsFloatValue = False
    Me.txtMaxstayDo.Properties.Mask.EditMask = "N00"
    Me.txtMaxstayDo.Size = New System.Drawing.Size(68, 20)
    Me.txtMaxstayDo.TabIndex = 17
    '
    'txtMaxstayWo
    '
    Me.txtMaxstayWo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMaxstayWo.Location = New System.Drawing.Point(275, 203)
    Me.txtMaxstayWo.Name = "txtMaxstayWo"
    Me.txtMaxstayWo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMaxstayWo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMaxstayWo.Properties.IsFloatValue = False
    Me.txtMaxstayWo.Properties.Mask.EditMask = "N00"
    Me.txtMaxstayWo.Size = New System.Drawing.Size(68, 20)
    Me.txtMaxstayWo.TabIndex = 16
    '
    'txtMaxstayDi
    '
    Me.txtMaxstayDi.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMaxstayDi.Location = New System.Drawing.Point(201, 203)
    Me.txtMaxstayDi.Name = "txtMaxstayDi"
    Me.txtMaxstayDi.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMaxstayDi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMaxstayDi.Properties.IsFloatValue = False
    Me.txtMaxstayDi.Properties.Mask.EditMask = "N00"
    Me.txtMaxstayDi.Size = New System.Drawing.Size(68, 20)
    Me.txtMaxstayDi.TabIndex = 15
    '
    'txtMaxstayMa
    '
    Me.txtMaxstayMa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMaxstayMa.Location = New System.Drawing.Point(127, 203)
    Me.txtMaxstayMa.Name = "txtMaxstayMa"
    Me.txtMaxstayMa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMaxstayMa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMaxstayMa.Properties.IsFloatValue = False
    Me.txtMaxstayMa.Properties.Mask.EditMask = "N00"
    Me.txtMaxstayMa.Size = New System.Drawing.Size(68, 20)
    Me.txtMaxstayMa.TabIndex = 14
    '
    'chkMaxstay
    '
    Me.chkMaxstay.Location = New System.Drawing.Point(13, 204)
    Me.chkMaxstay.Name = "chkMaxstay"
    Me.chkMaxstay.Properties.Caption = "Maxstay"
    Me.chkMaxstay.Size = New System.Drawing.Size(68, 20)
    Me.chkMaxstay.TabIndex = 44
    '
    'txtMinstayZo
    '
    Me.txtMinstayZo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMinstayZo.Location = New System.Drawing.Point(571, 177)
    Me.txtMinstayZo.Name = "txtMinstayZo"
    Me.txtMinstayZo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMinstayZo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMinstayZo.Properties.IsFloatValue = False
    Me.txtMinstayZo.Properties.Mask.EditMask = "N00"
    Me.txtMinstayZo.Size = New System.Drawing.Size(68, 20)
    Me.txtMinstayZo.TabIndex = 13
    '
    'txtMinstayZa
    '
    Me.txtMinstayZa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMinstayZa.Location = New System.Drawing.Point(497, 177)
    Me.txtMinstayZa.Name = "txtMinstayZa"
    Me.txtMinstayZa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMinstayZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMinstayZa.Properties.IsFloatValue = False
    Me.txtMinstayZa.Properties.Mask.EditMask = "N00"
    Me.txtMinstayZa.Size = New System.Drawing.Size(68, 20)
    Me.txtMinstayZa.TabIndex = 12
    '
    'txtMinstayVr
    '
    Me.txtMinstayVr.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMinstayVr.Location = New System.Drawing.Point(423, 177)
    Me.txtMinstayVr.Name = "txtMinstayVr"
    Me.txtMinstayVr.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMinstayVr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMinstayVr.Properties.IsFloatValue = False
    Me.txtMinstayVr.Properties.Mask.EditMask = "N00"
    Me.txtMinstayVr.Size = New System.Drawing.Size(68, 20)
    Me.txtMinstayVr.TabIndex = 11
    '
    'txtMinstayDo
    '
    Me.txtMinstayDo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMinstayDo.Location = New System.Drawing.Point(349, 177)
    Me.txtMinstayDo.Name = "txtMinstayDo"
    Me.txtMinstayDo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMinstayDo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMinstayDo.Properties.IsFloatValue = False
    Me.txtMinstayDo.Properties.Mask.EditMask = "N00"
    Me.txtMinstayDo.Size = New System.Drawing.Size(68, 20)
    Me.txtMinstayDo.TabIndex = 10
    '
    'txtMinstayWo
    '
    Me.txtMinstayWo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMinstayWo.Location = New System.Drawing.Point(275, 177)
    Me.txtMinstayWo.Name = "txtMinstayWo"
    Me.txtMinstayWo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMinstayWo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMinstayWo.Properties.IsFloatValue = False
    Me.txtMinstayWo.Properties.Mask.EditMask = "N00"
    Me.txtMinstayWo.Size = New System.Drawing.Size(68, 20)
    Me.txtMinstayWo.TabIndex = 9
    '
    'txtMinstayDi
    '
    Me.txtMinstayDi.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMinstayDi.Location = New System.Drawing.Point(201, 177)
    Me.txtMinstayDi.Name = "txtMinstayDi"
    Me.txtMinstayDi.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMinstayDi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMinstayDi.Properties.IsFloatValue = False
    Me.txtMinstayDi.Properties.Mask.EditMask = "N00"
    Me.txtMinstayDi.Size = New System.Drawing.Size(68, 20)
    Me.txtMinstayDi.TabIndex = 8
    '
    'txtMinstayMa
    '
    Me.txtMinstayMa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtMinstayMa.Location = New System.Drawing.Point(127, 177)
    Me.txtMinstayMa.Name = "txtMinstayMa"
    Me.txtMinstayMa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtMinstayMa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtMinstayMa.Properties.IsFloatValue = False
    Me.txtMinstayMa.Properties.Mask.EditMask = "N00"
    Me.txtMinstayMa.Size = New System.Drawing.Size(68, 20)
    Me.txtMinstayMa.TabIndex = 7
    '
    'chkMinstay
    '
    Me.chkMinstay.Location = New System.Drawing.Point(13, 178)
    Me.chkMinstay.Name = "chkMinstay"
    Me.chkMinstay.Properties.Caption = "Minstay"
    Me.chkMinstay.Size = New System.Drawing.Size(68, 20)
    Me.chkMinstay.TabIndex = 43
    '
    'ChkPrijs
    '
    Me.ChkPrijs.Location = New System.Drawing.Point(13, 125)
    Me.ChkPrijs.Name = "ChkPrijs"
    Me.ChkPrijs.Properties.Caption = "Prijs"
    Me.ChkPrijs.Size = New System.Drawing.Size(68, 20)
    Me.ChkPrijs.TabIndex = 42
    '
    'ChkZo
    '
    Me.ChkZo.Location = New System.Drawing.Point(571, 47)
    Me.ChkZo.Name = "ChkZo"
    Me.ChkZo.Properties.Caption = "Zo"
    Me.ChkZo.Size = New System.Drawing.Size(68, 20)
    Me.ChkZo.TabIndex = 41
    '
    'chkZa
    '
    Me.chkZa.Location = New System.Drawing.Point(497, 47)
    Me.chkZa.Name = "chkZa"
    Me.chkZa.Properties.Caption = "Za"
    Me.chkZa.Size = New System.Drawing.Size(68, 20)
    Me.chkZa.TabIndex = 40
    '
    'chkVr
    '
    Me.chkVr.Location = New System.Drawing.Point(423, 47)
    Me.chkVr.Name = "chkVr"
    Me.chkVr.Properties.Caption = "Vr"
    Me.chkVr.Size = New System.Drawing.Size(68, 20)
    Me.chkVr.TabIndex = 39
    '
    'chkDo
    '
    Me.chkDo.Location = New System.Drawing.Point(349, 47)
    Me.chkDo.Name = "chkDo"
    Me.chkDo.Properties.Caption = "Do"
    Me.chkDo.Size = New System.Drawing.Size(68, 20)
    Me.chkDo.TabIndex = 38
    '
    'chkWo
    '
    Me.chkWo.Location = New System.Drawing.Point(275, 47)
    Me.chkWo.Name = "chkWo"
    Me.chkWo.Properties.Caption = "Wo"
    Me.chkWo.Size = New System.Drawing.Size(68, 20)
    Me.chkWo.TabIndex = 37
    '
    'chkDi
    '
    Me.chkDi.Location = New System.Drawing.Point(201, 47)
    Me.chkDi.Name = "chkDi"
    Me.chkDi.Properties.Caption = "Di"
    Me.chkDi.Size = New System.Drawing.Size(68, 20)
    Me.chkDi.TabIndex = 36
    '
    'chkMa
    '
    Me.chkMa.Location = New System.Drawing.Point(127, 47)
    Me.chkMa.Name = "chkMa"
    Me.chkMa.Properties.Caption = "Ma"
    Me.chkMa.Size = New System.Drawing.Size(68, 20)
    Me.chkMa.TabIndex = 35
    '
    'txtPrijsZo
    '
    Me.txtPrijsZo.Location = New System.Drawing.Point(571, 125)
    Me.txtPrijsZo.Name = "txtPrijsZo"
    Me.txtPrijsZo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsZo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsZo.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsZo.TabIndex = 6
    '
    'txtPrijsMa
    '
    Me.txtPrijsMa.Location = New System.Drawing.Point(127, 125)
    Me.txtPrijsMa.Name = "txtPrijsMa"
    Me.txtPrijsMa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsMa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsMa.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsMa.TabIndex = 0
    '
    'txtPrijsZa
    '
    Me.txtPrijsZa.Location = New System.Drawing.Point(497, 125)
    Me.txtPrijsZa.Name = "txtPrijsZa"
    Me.txtPrijsZa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsZa.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsZa.TabIndex = 5
    '
    'txtPrijsDi
    '
    Me.txtPrijsDi.Location = New System.Drawing.Point(201, 125)
    Me.txtPrijsDi.Name = "txtPrijsDi"
    Me.txtPrijsDi.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsDi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsDi.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsDi.TabIndex = 1
    '
    'txtPrijsVr
    '
    Me.txtPrijsVr.Location = New System.Drawing.Point(423, 125)
    Me.txtPrijsVr.Name = "txtPrijsVr"
    Me.txtPrijsVr.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsVr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsVr.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsVr.TabIndex = 4
    '
    'txtPrijsWo
    '
    Me.txtPrijsWo.Location = New System.Drawing.Point(275, 125)
    Me.txtPrijsWo.Name = "txtPrijsWo"
    Me.txtPrijsWo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsWo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsWo.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsWo.TabIndex = 2
    '
    'txtPrijsDo
    '
    Me.txtPrijsDo.Location = New System.Drawing.Point(349, 125)
    Me.txtPrijsDo.Name = "txtPrijsDo"
    Me.txtPrijsDo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtPrijsDo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtPrijsDo.Size = New System.Drawing.Size(68, 20)
    Me.txtPrijsDo.TabIndex = 3
    '
    'grpCopy
    '
    Me.grpCopy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grpCopy.Controls.Add(Me.DateEdit2)
    Me.grpCopy.Controls.Add(Me.LabelControl8)
    Me.grpCopy.Location = New System.Drawing.Point(14, 157)
    Me.grpCopy.Name = "grpCopy"
    Me.grpCopy.Size = New System.Drawing.Size(711, 274)
    Me.grpCopy.TabIndex = 8
    Me.grpCopy.Text = "Kopiëren"
    Me.grpCopy.Visible = False
    '
    'DateEdit2
    '
    Me.DateEdit2.EditValue = Nothing
    Me.DateEdit2.Location = New System.Drawing.Point(71, 35)
    Me.DateEdit2.Name = "DateEdit2"
    Me.DateEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.DateEdit2.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.DateEdit2.Size = New System.Drawing.Size(100, 20)
    Me.DateEdit2.TabIndex = 0
    '
    'LabelControl8
    '
    Me.LabelControl8.Location = New System.Drawing.Point(13, 38)
    Me.LabelControl8.Name = "LabelControl8"
    Me.LabelControl8.Size = New System.Drawing.Size(29, 13)
    Me.LabelControl8.TabIndex = 0
    Me.LabelControl8.Text = "Vanaf"
    '
    'chkMetPercetageSingle
    '
    Me.chkMetPercetageSingle.Location = New System.Drawing.Point(645, 99)
    Me.chkMetPercetageSingle.Name = "chkMetPercetageSingle"
    Me.chkMetPercetageSingle.Properties.Caption = "met %"
    Me.chkMetPercetageSingle.Size = New System.Drawing.Size(94, 20)
    Me.chkMetPercetageSingle.TabIndex = 80
    '
    'chkSinglestayVerhogen
    '
    Me.chkSinglestayVerhogen.Location = New System.Drawing.Point(13, 99)
    Me.chkSinglestayVerhogen.Name = "chkSinglestayVerhogen"
    Me.chkSinglestayVerhogen.Properties.Caption = "Single verhogen"
    Me.chkSinglestayVerhogen.Size = New System.Drawing.Size(108, 20)
    Me.chkSinglestayVerhogen.TabIndex = 79
    '
    'txtSingleVerhogenZo
    '
    Me.txtSingleVerhogenZo.Location = New System.Drawing.Point(571, 99)
    Me.txtSingleVerhogenZo.Name = "txtSingleVerhogenZo"
    Me.txtSingleVerhogenZo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleVerhogenZo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleVerhogenZo.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleVerhogenZo.TabIndex = 78
    '
    'txtSingleVerhogenMa
    '
    Me.txtSingleVerhogenMa.Location = New System.Drawing.Point(127, 99)
    Me.txtSingleVerhogenMa.Name = "txtSingleVerhogenMa"
    Me.txtSingleVerhogenMa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleVerhogenMa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleVerhogenMa.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleVerhogenMa.TabIndex = 72
    '
    'txtSingleVerhogenZa
    '
    Me.txtSingleVerhogenZa.Location = New System.Drawing.Point(497, 99)
    Me.txtSingleVerhogenZa.Name = "txtSingleVerhogenZa"
    Me.txtSingleVerhogenZa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleVerhogenZa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleVerhogenZa.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleVerhogenZa.TabIndex = 77
    '
    'txtSingleVerhogenDi
    '
    Me.txtSingleVerhogenDi.Location = New System.Drawing.Point(201, 99)
    Me.txtSingleVerhogenDi.Name = "txtSingleVerhogenDi"
    Me.txtSingleVerhogenDi.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleVerhogenDi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleVerhogenDi.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleVerhogenDi.TabIndex = 73
    '
    'txtSingleVerhogenVr
    '
    Me.txtSingleVerhogenVr.Location = New System.Drawing.Point(423, 99)
    Me.txtSingleVerhogenVr.Name = "txtSingleVerhogenVr"
    Me.txtSingleVerhogenVr.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleVerhogenVr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleVerhogenVr.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleVerhogenVr.TabIndex = 76
    '
    'txtSingleVerhogenWo
    '
    Me.txtSingleVerhogenWo.Location = New System.Drawing.Point(275, 99)
    Me.txtSingleVerhogenWo.Name = "txtSingleVerhogenWo"
    Me.txtSingleVerhogenWo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleVerhogenWo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleVerhogenWo.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleVerhogenWo.TabIndex = 74
    '
    'txtSingleVerhogenDo
    '
    Me.txtSingleVerhogenDo.Location = New System.Drawing.Point(349, 99)
    Me.txtSingleVerhogenDo.Name = "txtSingleVerhogenDo"
    Me.txtSingleVerhogenDo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    Me.txtSingleVerhogenDo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
    Me.txtSingleVerhogenDo.Size = New System.Drawing.Size(68, 20)
    Me.txtSingleVerhogenDo.TabIndex = 75
    '
    'frmPrijzenAanpassen
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(994, 528)
    Me.Controls.Add(Me.SplitContainerControl1)
    Me.IconOptions.Icon = CType(resources.GetObject("frmPrijzenAanpassen.IconOptions.Icon"), System.Drawing.Icon)
    Me.MinimumSize = New System.Drawing.Size(994, 434)
    Me.Name = "frmPrijzenAanpassen"
    Me.RightToLeftLayout = True
    Me.Text = "Prijzen aanpassen"
    CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupControl1.ResumeLayout(False)
    Me.GroupControl1.PerformLayout()
    CType(Me.txtMinStay.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAantalNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dtTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dtVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dtVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainerControl1.Panel1.ResumeLayout(False)
    CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainerControl1.Panel2.ResumeLayout(False)
    CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainerControl1.ResumeLayout(False)
    CType(Me.CheckedListBoxControl1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grpAanpassen, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grpAanpassen.ResumeLayout(False)
    CType(Me.chkSingleStay.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleStayZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleStayMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleStayZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleStayDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleStayVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleStayWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleStayDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkMetPercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkPrijsVerhogen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsVerhogenZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsVerhogenMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsVerhogenZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsVerhogenDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsVerhogenVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsVerhogenWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsVerhogenDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkVertrekZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkVertrekZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkVertrekVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkVertrekDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkVertrekWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkVertrekDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkVertrekMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkVertrekdag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSluitZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSluitZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSluitVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSluitDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSluitWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSluitDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSluitMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSluiten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkAankomstZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkAankomstZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkAankomstVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkAankomstDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkAankomstWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkAankomstDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkAankomstMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkIsAankomst.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMaxstayZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMaxstayZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMaxstayVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMaxstayDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMaxstayWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMaxstayDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMaxstayMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkMaxstay.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMinstayZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMinstayZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMinstayVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMinstayDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMinstayWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMinstayDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMinstayMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkMinstay.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ChkPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ChkZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPrijsDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.grpCopy, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grpCopy.ResumeLayout(False)
    Me.grpCopy.PerformLayout()
    CType(Me.DateEdit2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.DateEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkMetPercetageSingle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSinglestayVerhogen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleVerhogenZo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleVerhogenMa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleVerhogenZa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleVerhogenDi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleVerhogenVr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleVerhogenWo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSingleVerhogenDo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

End Class
