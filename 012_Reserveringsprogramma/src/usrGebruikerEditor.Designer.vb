<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrGebruikerEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        varInViewUpdate = True
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If

            If varController IsNot Nothing Then
                varController?.RemoveObserver(Me)
                varController.Dispose()
                varController = Nothing
            End If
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
        Me.gpActie = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.txtGarrofenUsername = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelNaam = New DevExpress.XtraEditors.LabelControl()
        Me.TextEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkRechtenStandaardaan = New DevExpress.XtraEditors.CheckEdit()
        Me.txtWachtwoord = New DevExpress.XtraEditors.TextEdit()
        Me.lblWachtwoord = New DevExpress.XtraEditors.LabelControl()
        Me.chkWindowsAuthenticatie = New DevExpress.XtraEditors.CheckEdit()
        Me.lblWindowsLoginNaam = New DevExpress.XtraEditors.LabelControl()
        Me.cmbUsers = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TreeRechten = New DevExpress.XtraTreeList.TreeList()
        Me.pad = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Toegestaan = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.gpActie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpActie.SuspendLayout()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGarrofenUsername.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRechtenStandaardaan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWachtwoord.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkWindowsAuthenticatie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbUsers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeRechten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpActie
        '
        Me.gpActie.Controls.Add(Me.LabelControl3)
        Me.gpActie.Controls.Add(Me.CheckEdit1)
        Me.gpActie.Controls.Add(Me.txtGarrofenUsername)
        Me.gpActie.Controls.Add(Me.LabelControl1)
        Me.gpActie.Controls.Add(Me.txtNaam)
        Me.gpActie.Controls.Add(Me.LabelNaam)
        Me.gpActie.Controls.Add(Me.TextEdit1)
        Me.gpActie.Location = New System.Drawing.Point(3, 3)
        Me.gpActie.Name = "gpActie"
        Me.gpActie.Size = New System.Drawing.Size(341, 145)
        Me.gpActie.TabIndex = 0
        Me.gpActie.Text = "Gebruiker"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(15, 116)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(101, 13)
        Me.LabelControl3.TabIndex = 13
        Me.LabelControl3.Text = "Rechten overnemen:"
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(126, 89)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = "Rechten v2"
        Me.CheckEdit1.Size = New System.Drawing.Size(118, 20)
        Me.CheckEdit1.TabIndex = 12
        '
        'txtGarrofenUsername
        '
        Me.txtGarrofenUsername.Location = New System.Drawing.Point(126, 63)
        Me.txtGarrofenUsername.Name = "txtGarrofenUsername"
        Me.txtGarrofenUsername.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtGarrofenUsername.Size = New System.Drawing.Size(204, 20)
        Me.txtGarrofenUsername.TabIndex = 11
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(15, 64)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(88, 13)
        Me.LabelControl1.TabIndex = 10
        Me.LabelControl1.Text = "E-mailadres gebruiker:"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(126, 36)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNaam.Size = New System.Drawing.Size(204, 20)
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
        'TextEdit1
        '
        Me.TextEdit1.Location = New System.Drawing.Point(126, 115)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        CType(Me.TextEdit1.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.TextEdit1.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TextEdit1.Size = New System.Drawing.Size(204, 20)
        Me.TextEdit1.TabIndex = 14
        '
        'chkRechtenStandaardaan
        '
        Me.chkRechtenStandaardaan.Location = New System.Drawing.Point(123, 31)
        Me.chkRechtenStandaardaan.Name = "chkRechtenStandaardaan"
        Me.chkRechtenStandaardaan.Properties.Caption = "Rechten standaard aan"
        Me.chkRechtenStandaardaan.Size = New System.Drawing.Size(150, 20)
        Me.chkRechtenStandaardaan.TabIndex = 9
        '
        'txtWachtwoord
        '
        Me.txtWachtwoord.Location = New System.Drawing.Point(123, 57)
        Me.txtWachtwoord.Name = "txtWachtwoord"
        Me.txtWachtwoord.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtWachtwoord.Properties.UseSystemPasswordChar = True
        Me.txtWachtwoord.Size = New System.Drawing.Size(204, 20)
        Me.txtWachtwoord.TabIndex = 7
        '
        'lblWachtwoord
        '
        Me.lblWachtwoord.Location = New System.Drawing.Point(12, 60)
        Me.lblWachtwoord.Name = "lblWachtwoord"
        Me.lblWachtwoord.Size = New System.Drawing.Size(65, 13)
        Me.lblWachtwoord.TabIndex = 6
        Me.lblWachtwoord.Text = "Wachtwoord:"
        '
        'chkWindowsAuthenticatie
        '
        Me.chkWindowsAuthenticatie.Location = New System.Drawing.Point(121, 36)
        Me.chkWindowsAuthenticatie.Name = "chkWindowsAuthenticatie"
        Me.chkWindowsAuthenticatie.Properties.Caption = "Windows authenticatie"
        Me.chkWindowsAuthenticatie.Size = New System.Drawing.Size(150, 20)
        Me.chkWindowsAuthenticatie.TabIndex = 8
        '
        'lblWindowsLoginNaam
        '
        Me.lblWindowsLoginNaam.Location = New System.Drawing.Point(10, 64)
        Me.lblWindowsLoginNaam.Name = "lblWindowsLoginNaam"
        Me.lblWindowsLoginNaam.Size = New System.Drawing.Size(98, 13)
        Me.lblWindowsLoginNaam.TabIndex = 4
        Me.lblWindowsLoginNaam.Text = "Windows loginnaam:"
        '
        'cmbUsers
        '
        Me.cmbUsers.Location = New System.Drawing.Point(121, 61)
        Me.cmbUsers.Name = "cmbUsers"
        CType(Me.cmbUsers.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.cmbUsers.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbUsers.Size = New System.Drawing.Size(204, 20)
        Me.cmbUsers.TabIndex = 5
        '
        'TreeRechten
        '
        Me.TreeRechten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TreeRechten.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.pad, Me.Toegestaan})
        Me.TreeRechten.Cursor = System.Windows.Forms.Cursors.Default
        Me.TreeRechten.FixedLineWidth = 1
        Me.TreeRechten.Location = New System.Drawing.Point(3, 154)
        Me.TreeRechten.MinWidth = 16
        Me.TreeRechten.Name = "TreeRechten"
        Me.TreeRechten.BeginUnboundLoad()
        Me.TreeRechten.AppendNode(New Object(1) {}, -1)
        Me.TreeRechten.AppendNode(New Object(1) {}, -1)
        Me.TreeRechten.AppendNode(New Object(1) {}, -1)
        Me.TreeRechten.AppendNode(New Object(1) {}, -1)
        Me.TreeRechten.AppendNode(New Object(1) {}, -1)
        Me.TreeRechten.AppendNode(New Object(1) {}, -1)
        Me.TreeRechten.AppendNode(New Object(1) {}, -1)
        Me.TreeRechten.EndUnboundLoad()
        Me.TreeRechten.OptionsBehavior.PopulateServiceColumns = True
        Me.TreeRechten.OptionsView.AutoWidth = False
        Me.TreeRechten.OptionsView.FocusRectStyle = DevExpress.XtraTreeList.DrawFocusRectStyle.None
        Me.TreeRechten.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        Me.TreeRechten.Size = New System.Drawing.Size(1086, 552)
        Me.TreeRechten.TabIndex = 1
        Me.TreeRechten.TreeLevelWidth = 12
        '
        'pad
        '
        Me.pad.Caption = "Onderdeel"
        Me.pad.FieldName = "Pad"
        Me.pad.MinWidth = 59
        Me.pad.Name = "pad"
        Me.pad.OptionsColumn.FixedWidth = True
        Me.pad.Visible = True
        Me.pad.VisibleIndex = 0
        Me.pad.Width = 222
        '
        'Toegestaan
        '
        Me.Toegestaan.Caption = "Zichtbaar"
        Me.Toegestaan.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.Toegestaan.FieldName = "Toegestaan"
        Me.Toegestaan.MinWidth = 16
        Me.Toegestaan.Name = "Toegestaan"
        Me.Toegestaan.Visible = True
        Me.Toegestaan.VisibleIndex = 1
        Me.Toegestaan.Width = 445
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Caption = ""
        Me.RepositoryItemCheckEdit1.GlyphAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.Location = New System.Drawing.Point(742, 137)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(345, 13)
        Me.LabelControl2.TabIndex = 5
        Me.LabelControl2.Text = "Wijzigingen worden toegepast bij de volgende keer starten van Garrofen."
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.chkWindowsAuthenticatie)
        Me.GroupControl1.Controls.Add(Me.cmbUsers)
        Me.GroupControl1.Controls.Add(Me.lblWindowsLoginNaam)
        Me.GroupControl1.Location = New System.Drawing.Point(742, 5)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(341, 126)
        Me.GroupControl1.TabIndex = 9
        Me.GroupControl1.Text = "Windows"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.txtWachtwoord)
        Me.GroupControl2.Controls.Add(Me.lblWachtwoord)
        Me.GroupControl2.Controls.Add(Me.chkRechtenStandaardaan)
        Me.GroupControl2.Location = New System.Drawing.Point(350, 5)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(341, 145)
        Me.GroupControl2.TabIndex = 12
        Me.GroupControl2.Text = "Instellingen"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(978, 671)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 13
        Me.SimpleButton1.Text = "Alles aan"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton2.Location = New System.Drawing.Point(892, 671)
        Me.SimpleButton2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton2.TabIndex = 14
        Me.SimpleButton2.Text = "Alles uit"
        '
        'usrGebruikerEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SimpleButton2)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.TreeRechten)
        Me.Controls.Add(Me.gpActie)
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "usrGebruikerEditor"
        Me.Size = New System.Drawing.Size(1092, 709)
        CType(Me.gpActie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpActie.ResumeLayout(False)
        Me.gpActie.PerformLayout()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGarrofenUsername.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRechtenStandaardaan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWachtwoord.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWindowsAuthenticatie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbUsers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeRechten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gpActie As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblWindowsLoginNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TreeRechten As DevExpress.XtraTreeList.TreeList
    Friend WithEvents pad As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Toegestaan As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents cmbUsers As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkWindowsAuthenticatie As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtWachtwoord As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblWachtwoord As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtGarrofenUsername As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkRechtenStandaardaan As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
End Class
