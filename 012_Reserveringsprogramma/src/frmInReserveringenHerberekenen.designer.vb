<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInReserveringenHerberekenen
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            components = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInReserveringenHerberekenen))
        Me.chkReservering = New DevExpress.XtraEditors.CheckEdit()
        Me.grpStatussen = New DevExpress.XtraEditors.GroupControl()
        Me.chkAanvullendeFactuur = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAanvullendeOrder = New DevExpress.XtraEditors.CheckEdit()
        Me.chkGeannuleerdeFactuur = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAnnulering = New DevExpress.XtraEditors.CheckEdit()
        Me.chkFactuur = New DevExpress.XtraEditors.CheckEdit()
        Me.chkBevestiging = New DevExpress.XtraEditors.CheckEdit()
        Me.grpSelectie = New DevExpress.XtraEditors.GroupControl()
        Me.lblVertrekTotEnMet = New DevExpress.XtraEditors.LabelControl()
        Me.dtVertrekTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.lblVertrekVanaf = New DevExpress.XtraEditors.LabelControl()
        Me.dtVertrekVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.lblReserveringTotEnMet = New DevExpress.XtraEditors.LabelControl()
        Me.lblReserveringVanaf = New DevExpress.XtraEditors.LabelControl()
        Me.txtReserveringsnummerTotEnMet = New DevExpress.XtraEditors.SpinEdit()
        Me.txtReserveringsnummerVanaf = New DevExpress.XtraEditors.SpinEdit()
        Me.lblAankomstTotEnMet = New DevExpress.XtraEditors.LabelControl()
        Me.dtAankomstTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.lblAankomstVanaf = New DevExpress.XtraEditors.LabelControl()
        Me.dtAankomstVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.colMark = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colIsGroep = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkBedragenHerberekenen = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.chkReservering.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpStatussen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStatussen.SuspendLayout()
        CType(Me.chkAanvullendeFactuur.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAanvullendeOrder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGeannuleerdeFactuur.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAnnulering.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFactuur.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBevestiging.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpSelectie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelectie.SuspendLayout()
        CType(Me.dtVertrekTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtVertrekTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtVertrekVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtVertrekVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReserveringsnummerTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReserveringsnummerVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtAankomstTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtAankomstTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtAankomstVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtAankomstVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBedragenHerberekenen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkReservering
        '
        Me.chkReservering.Location = New System.Drawing.Point(22, 33)
        Me.chkReservering.Name = "chkReservering"
        Me.chkReservering.Properties.Caption = "Reservering"
        Me.chkReservering.Size = New System.Drawing.Size(164, 20)
        Me.chkReservering.TabIndex = 0
        '
        'grpStatussen
        '
        Me.grpStatussen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpStatussen.Controls.Add(Me.chkAanvullendeFactuur)
        Me.grpStatussen.Controls.Add(Me.chkAanvullendeOrder)
        Me.grpStatussen.Controls.Add(Me.chkGeannuleerdeFactuur)
        Me.grpStatussen.Controls.Add(Me.chkAnnulering)
        Me.grpStatussen.Controls.Add(Me.chkFactuur)
        Me.grpStatussen.Controls.Add(Me.chkBevestiging)
        Me.grpStatussen.Controls.Add(Me.chkReservering)
        Me.grpStatussen.Location = New System.Drawing.Point(241, 12)
        Me.grpStatussen.Name = "grpStatussen"
        Me.grpStatussen.Size = New System.Drawing.Size(200, 223)
        Me.grpStatussen.TabIndex = 1
        Me.grpStatussen.Text = "Statussen"
        '
        'chkAanvullendeFactuur
        '
        Me.chkAanvullendeFactuur.Location = New System.Drawing.Point(22, 183)
        Me.chkAanvullendeFactuur.Name = "chkAanvullendeFactuur"
        Me.chkAanvullendeFactuur.Properties.Caption = "Aanvullende factuur"
        Me.chkAanvullendeFactuur.Size = New System.Drawing.Size(164, 20)
        Me.chkAanvullendeFactuur.TabIndex = 6
        '
        'chkAanvullendeOrder
        '
        Me.chkAanvullendeOrder.Location = New System.Drawing.Point(22, 158)
        Me.chkAanvullendeOrder.Name = "chkAanvullendeOrder"
        Me.chkAanvullendeOrder.Properties.Caption = "Aanvullende order"
        Me.chkAanvullendeOrder.Size = New System.Drawing.Size(164, 20)
        Me.chkAanvullendeOrder.TabIndex = 5
        '
        'chkGeannuleerdeFactuur
        '
        Me.chkGeannuleerdeFactuur.Location = New System.Drawing.Point(22, 133)
        Me.chkGeannuleerdeFactuur.Name = "chkGeannuleerdeFactuur"
        Me.chkGeannuleerdeFactuur.Properties.Caption = "Geannuleerde factuur"
        Me.chkGeannuleerdeFactuur.Size = New System.Drawing.Size(164, 20)
        Me.chkGeannuleerdeFactuur.TabIndex = 4
        '
        'chkAnnulering
        '
        Me.chkAnnulering.Location = New System.Drawing.Point(22, 108)
        Me.chkAnnulering.Name = "chkAnnulering"
        Me.chkAnnulering.Properties.Caption = "Annulering"
        Me.chkAnnulering.Size = New System.Drawing.Size(164, 20)
        Me.chkAnnulering.TabIndex = 3
        '
        'chkFactuur
        '
        Me.chkFactuur.Location = New System.Drawing.Point(22, 83)
        Me.chkFactuur.Name = "chkFactuur"
        Me.chkFactuur.Properties.Caption = "Factuur"
        Me.chkFactuur.Size = New System.Drawing.Size(164, 20)
        Me.chkFactuur.TabIndex = 2
        '
        'chkBevestiging
        '
        Me.chkBevestiging.Location = New System.Drawing.Point(22, 58)
        Me.chkBevestiging.Name = "chkBevestiging"
        Me.chkBevestiging.Properties.Caption = "Bevestiging"
        Me.chkBevestiging.Size = New System.Drawing.Size(164, 20)
        Me.chkBevestiging.TabIndex = 1
        '
        'grpSelectie
        '
        Me.grpSelectie.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSelectie.Controls.Add(Me.lblVertrekTotEnMet)
        Me.grpSelectie.Controls.Add(Me.dtVertrekTotEnMet)
        Me.grpSelectie.Controls.Add(Me.lblVertrekVanaf)
        Me.grpSelectie.Controls.Add(Me.dtVertrekVanaf)
        Me.grpSelectie.Controls.Add(Me.lblReserveringTotEnMet)
        Me.grpSelectie.Controls.Add(Me.lblReserveringVanaf)
        Me.grpSelectie.Controls.Add(Me.txtReserveringsnummerTotEnMet)
        Me.grpSelectie.Controls.Add(Me.txtReserveringsnummerVanaf)
        Me.grpSelectie.Controls.Add(Me.lblAankomstTotEnMet)
        Me.grpSelectie.Controls.Add(Me.dtAankomstTotEnMet)
        Me.grpSelectie.Controls.Add(Me.lblAankomstVanaf)
        Me.grpSelectie.Controls.Add(Me.dtAankomstVanaf)
        Me.grpSelectie.Location = New System.Drawing.Point(456, 12)
        Me.grpSelectie.Name = "grpSelectie"
        Me.grpSelectie.Size = New System.Drawing.Size(285, 222)
        Me.grpSelectie.TabIndex = 2
        Me.grpSelectie.Text = "Selectie"
        '
        'lblVertrekTotEnMet
        '
        Me.lblVertrekTotEnMet.Location = New System.Drawing.Point(17, 122)
        Me.lblVertrekTotEnMet.Name = "lblVertrekTotEnMet"
        Me.lblVertrekTotEnMet.Size = New System.Drawing.Size(58, 13)
        Me.lblVertrekTotEnMet.TabIndex = 11
        Me.lblVertrekTotEnMet.Text = "Vertrek t/m:"
        '
        'dtVertrekTotEnMet
        '
        Me.dtVertrekTotEnMet.EditValue = Nothing
        Me.dtVertrekTotEnMet.Location = New System.Drawing.Point(159, 119)
        Me.dtVertrekTotEnMet.Name = "dtVertrekTotEnMet"
        Me.dtVertrekTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtVertrekTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtVertrekTotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.dtVertrekTotEnMet.TabIndex = 10
        '
        'lblVertrekVanaf
        '
        Me.lblVertrekVanaf.Location = New System.Drawing.Point(17, 98)
        Me.lblVertrekVanaf.Name = "lblVertrekVanaf"
        Me.lblVertrekVanaf.Size = New System.Drawing.Size(70, 13)
        Me.lblVertrekVanaf.TabIndex = 9
        Me.lblVertrekVanaf.Text = "Vertrek vanaf:"
        '
        'dtVertrekVanaf
        '
        Me.dtVertrekVanaf.EditValue = Nothing
        Me.dtVertrekVanaf.Location = New System.Drawing.Point(159, 95)
        Me.dtVertrekVanaf.Name = "dtVertrekVanaf"
        Me.dtVertrekVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtVertrekVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtVertrekVanaf.Size = New System.Drawing.Size(100, 20)
        Me.dtVertrekVanaf.TabIndex = 8
        '
        'lblReserveringTotEnMet
        '
        Me.lblReserveringTotEnMet.Location = New System.Drawing.Point(17, 187)
        Me.lblReserveringTotEnMet.Name = "lblReserveringTotEnMet"
        Me.lblReserveringTotEnMet.Size = New System.Drawing.Size(124, 13)
        Me.lblReserveringTotEnMet.TabIndex = 7
        Me.lblReserveringTotEnMet.Text = "Reserveringsnummer t/m:"
        '
        'lblReserveringVanaf
        '
        Me.lblReserveringVanaf.Location = New System.Drawing.Point(17, 161)
        Me.lblReserveringVanaf.Name = "lblReserveringVanaf"
        Me.lblReserveringVanaf.Size = New System.Drawing.Size(136, 13)
        Me.lblReserveringVanaf.TabIndex = 6
        Me.lblReserveringVanaf.Text = "Reserveringsnummer vanaf:"
        '
        'txtReserveringsnummerTotEnMet
        '
        Me.txtReserveringsnummerTotEnMet.EditValue = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.txtReserveringsnummerTotEnMet.Location = New System.Drawing.Point(159, 184)
        Me.txtReserveringsnummerTotEnMet.Name = "txtReserveringsnummerTotEnMet"
        Me.txtReserveringsnummerTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtReserveringsnummerTotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.txtReserveringsnummerTotEnMet.TabIndex = 5
        '
        'txtReserveringsnummerVanaf
        '
        Me.txtReserveringsnummerVanaf.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtReserveringsnummerVanaf.Location = New System.Drawing.Point(159, 158)
        Me.txtReserveringsnummerVanaf.Name = "txtReserveringsnummerVanaf"
        Me.txtReserveringsnummerVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtReserveringsnummerVanaf.Size = New System.Drawing.Size(100, 20)
        Me.txtReserveringsnummerVanaf.TabIndex = 4
        '
        'lblAankomstTotEnMet
        '
        Me.lblAankomstTotEnMet.Location = New System.Drawing.Point(17, 61)
        Me.lblAankomstTotEnMet.Name = "lblAankomstTotEnMet"
        Me.lblAankomstTotEnMet.Size = New System.Drawing.Size(70, 13)
        Me.lblAankomstTotEnMet.TabIndex = 3
        Me.lblAankomstTotEnMet.Text = "Aankomst t/m:"
        '
        'dtAankomstTotEnMet
        '
        Me.dtAankomstTotEnMet.EditValue = Nothing
        Me.dtAankomstTotEnMet.Location = New System.Drawing.Point(159, 58)
        Me.dtAankomstTotEnMet.Name = "dtAankomstTotEnMet"
        Me.dtAankomstTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtAankomstTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtAankomstTotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.dtAankomstTotEnMet.TabIndex = 2
        '
        'lblAankomstVanaf
        '
        Me.lblAankomstVanaf.Location = New System.Drawing.Point(17, 37)
        Me.lblAankomstVanaf.Name = "lblAankomstVanaf"
        Me.lblAankomstVanaf.Size = New System.Drawing.Size(82, 13)
        Me.lblAankomstVanaf.TabIndex = 1
        Me.lblAankomstVanaf.Text = "Aankomst vanaf:"
        '
        'dtAankomstVanaf
        '
        Me.dtAankomstVanaf.EditValue = Nothing
        Me.dtAankomstVanaf.Location = New System.Drawing.Point(159, 34)
        Me.dtAankomstVanaf.Name = "dtAankomstVanaf"
        Me.dtAankomstVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtAankomstVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtAankomstVanaf.Size = New System.Drawing.Size(100, 20)
        Me.dtAankomstVanaf.TabIndex = 0
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(666, 381)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "&Ok"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.Location = New System.Drawing.Point(585, 381)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 4
        Me.btnAnnuleren.Text = "&Annuleren"
        '
        'SimpleButton4
        '
        Me.SimpleButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton4.Location = New System.Drawing.Point(18, 410)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton4.TabIndex = 8
        Me.SimpleButton4.Text = "Alles aanvinken"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton3.Location = New System.Drawing.Point(18, 381)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton3.TabIndex = 7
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
        Me.TreeList1.Location = New System.Drawing.Point(14, 12)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsBehavior.AllowRecursiveNodeChecking = True
        Me.TreeList1.OptionsView.CheckBoxStyle = DevExpress.XtraTreeList.DefaultNodeCheckBoxStyle.Check
        Me.TreeList1.OptionsView.RootCheckBoxStyle = DevExpress.XtraTreeList.NodeCheckBoxStyle.Check
        Me.TreeList1.Size = New System.Drawing.Size(221, 365)
        Me.TreeList1.TabIndex = 6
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
        Me.BindingSource1.DataSource = GetType(PrijsAccommodationNode)
        '
        'chkBedragenHerberekenen
        '
        Me.chkBedragenHerberekenen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBedragenHerberekenen.Location = New System.Drawing.Point(263, 262)
        Me.chkBedragenHerberekenen.Name = "chkBedragenHerberekenen"
        Me.chkBedragenHerberekenen.Properties.Caption = "Bedragen herberekenen"
        Me.chkBedragenHerberekenen.Size = New System.Drawing.Size(164, 20)
        Me.chkBedragenHerberekenen.TabIndex = 9
        '
        'frmInReserveringenHerberekenen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 440)
        Me.Controls.Add(Me.chkBedragenHerberekenen)
        Me.Controls.Add(Me.SimpleButton4)
        Me.Controls.Add(Me.SimpleButton3)
        Me.Controls.Add(Me.TreeList1)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.grpSelectie)
        Me.Controls.Add(Me.grpStatussen)
        Me.IconOptions.Icon = CType(resources.GetObject("frmInReserveringenHerberekenen.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmInReserveringenHerberekenen"
        Me.Text = "In reserveringen herberekenen"
        CType(Me.chkReservering.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpStatussen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStatussen.ResumeLayout(False)
        CType(Me.chkAanvullendeFactuur.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAanvullendeOrder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGeannuleerdeFactuur.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAnnulering.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFactuur.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBevestiging.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpSelectie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelectie.ResumeLayout(False)
        Me.grpSelectie.PerformLayout()
        CType(Me.dtVertrekTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtVertrekTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtVertrekVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtVertrekVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReserveringsnummerTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReserveringsnummerVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtAankomstTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtAankomstTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtAankomstVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtAankomstVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBedragenHerberekenen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents chkReservering As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents grpStatussen As DevExpress.XtraEditors.GroupControl
    Friend WithEvents chkGeannuleerdeFactuur As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAnnulering As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkFactuur As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkBevestiging As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAanvullendeFactuur As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAanvullendeOrder As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents grpSelectie As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblReserveringVanaf As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtReserveringsnummerTotEnMet As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtReserveringsnummerVanaf As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblAankomstTotEnMet As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtAankomstTotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblAankomstVanaf As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtAankomstVanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblReserveringTotEnMet As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblVertrekTotEnMet As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtVertrekTotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblVertrekVanaf As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtVertrekVanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents colMark As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colIsGroep As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents chkBedragenHerberekenen As DevExpress.XtraEditors.CheckEdit
End Class
