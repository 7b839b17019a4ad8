<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class usrBetaalwijzeEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Me.varInViewUpdate = True
        If disposing Then
            If (components IsNot Nothing) Then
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.grpBetaalwijze = New DevExpress.XtraEditors.GroupControl()
        Me.chkUserForTerminal = New DevExpress.XtraEditors.CheckEdit()
        Me.chkReferenceRequired = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAllowCcv = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKruispost = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDagboekcode = New DevExpress.XtraEditors.TextEdit()
        Me.lblBeschrijvingBetaalwijze = New DevExpress.XtraEditors.LabelControl()
        Me.lblOverlegAccountant = New DevExpress.XtraEditors.LabelControl()
        Me.lblGrootboek = New DevExpress.XtraEditors.LabelControl()
        Me.lblNaam = New DevExpress.XtraEditors.LabelControl()
        Me.txtGrootboek = New DevExpress.XtraEditors.SpinEdit()
        Me.grpCCVTerminal = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTerminalID = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbManagementSystemID = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTerminalIP = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPort = New DevExpress.XtraEditors.SpinEdit()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpBetaalwijze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBetaalwijze.SuspendLayout()
        CType(Me.chkUserForTerminal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkReferenceRequired.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllowCcv.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKruispost.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDagboekcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGrootboek.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpCCVTerminal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCCVTerminal.SuspendLayout()
        CType(Me.txtTerminalID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbManagementSystemID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTerminalIP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Location = New System.Drawing.Point(143, 42)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Size = New System.Drawing.Size(201, 20)
        Me.txtOmschrijving.TabIndex = 0
        '
        'grpBetaalwijze
        '
        Me.grpBetaalwijze.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpBetaalwijze.Controls.Add(Me.chkUserForTerminal)
        Me.grpBetaalwijze.Controls.Add(Me.chkReferenceRequired)
        Me.grpBetaalwijze.Controls.Add(Me.chkAllowCcv)
        Me.grpBetaalwijze.Controls.Add(Me.LabelControl2)
        Me.grpBetaalwijze.Controls.Add(Me.txtKruispost)
        Me.grpBetaalwijze.Controls.Add(Me.LabelControl1)
        Me.grpBetaalwijze.Controls.Add(Me.txtDagboekcode)
        Me.grpBetaalwijze.Controls.Add(Me.lblBeschrijvingBetaalwijze)
        Me.grpBetaalwijze.Controls.Add(Me.lblOverlegAccountant)
        Me.grpBetaalwijze.Controls.Add(Me.lblGrootboek)
        Me.grpBetaalwijze.Controls.Add(Me.lblNaam)
        Me.grpBetaalwijze.Controls.Add(Me.txtOmschrijving)
        Me.grpBetaalwijze.Controls.Add(Me.txtGrootboek)
        Me.grpBetaalwijze.Location = New System.Drawing.Point(22, 18)
        Me.grpBetaalwijze.Name = "grpBetaalwijze"
        Me.grpBetaalwijze.Size = New System.Drawing.Size(887, 231)
        Me.grpBetaalwijze.TabIndex = 4
        Me.grpBetaalwijze.Text = "Betaalwijze"
        '
        'chkUserForTerminal
        '
        Me.chkUserForTerminal.Location = New System.Drawing.Point(143, 197)
        Me.chkUserForTerminal.Name = "chkUserForTerminal"
        Me.chkUserForTerminal.Properties.Caption = "Gebruik voor CCV terminal"
        Me.chkUserForTerminal.Size = New System.Drawing.Size(377, 20)
        Me.chkUserForTerminal.TabIndex = 16
        '
        'chkReferenceRequired
        '
        Me.chkReferenceRequired.Location = New System.Drawing.Point(143, 146)
        Me.chkReferenceRequired.Name = "chkReferenceRequired"
        Me.chkReferenceRequired.Properties.Caption = "Referentie verplicht"
        Me.chkReferenceRequired.Size = New System.Drawing.Size(201, 20)
        Me.chkReferenceRequired.TabIndex = 15
        '
        'chkAllowCcv
        '
        Me.chkAllowCcv.Location = New System.Drawing.Point(143, 172)
        Me.chkAllowCcv.Name = "chkAllowCcv"
        Me.chkAllowCcv.Properties.Caption = "Gebruik voor CCV creditcard betalingen"
        Me.chkAllowCcv.Size = New System.Drawing.Size(377, 20)
        Me.chkAllowCcv.TabIndex = 14
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(39, 123)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(60, 13)
        Me.LabelControl2.TabIndex = 13
        Me.LabelControl2.Text = "Kruisposten:"
        '
        'txtKruispost
        '
        Me.txtKruispost.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKruispost.Location = New System.Drawing.Point(143, 120)
        Me.txtKruispost.Name = "txtKruispost"
        Me.txtKruispost.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtKruispost.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtKruispost.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtKruispost.Size = New System.Drawing.Size(201, 20)
        Me.txtKruispost.TabIndex = 12
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(39, 97)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(71, 13)
        Me.LabelControl1.TabIndex = 11
        Me.LabelControl1.Text = "DagboekCode:"
        '
        'txtDagboekcode
        '
        Me.txtDagboekcode.Location = New System.Drawing.Point(143, 94)
        Me.txtDagboekcode.Name = "txtDagboekcode"
        Me.txtDagboekcode.Size = New System.Drawing.Size(201, 20)
        Me.txtDagboekcode.TabIndex = 10
        '
        'lblBeschrijvingBetaalwijze
        '
        Me.lblBeschrijvingBetaalwijze.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBeschrijvingBetaalwijze.Appearance.Options.UseTextOptions = True
        Me.lblBeschrijvingBetaalwijze.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblBeschrijvingBetaalwijze.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblBeschrijvingBetaalwijze.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblBeschrijvingBetaalwijze.Location = New System.Drawing.Point(350, 96)
        Me.lblBeschrijvingBetaalwijze.Name = "lblBeschrijvingBetaalwijze"
        Me.lblBeschrijvingBetaalwijze.Size = New System.Drawing.Size(533, 40)
        Me.lblBeschrijvingBetaalwijze.TabIndex = 9
        Me.lblBeschrijvingBetaalwijze.Text = "Indien een grootboekrekening is ingevuld worden betalingen naar dit dagboek in de" &
    " administratie geëxporteerd. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Er worden dan geen betalingen meer geïmporte" &
    "erd uit dit dagboek." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblOverlegAccountant
        '
        Me.lblOverlegAccountant.Location = New System.Drawing.Point(350, 71)
        Me.lblOverlegAccountant.Name = "lblOverlegAccountant"
        Me.lblOverlegAccountant.Size = New System.Drawing.Size(137, 13)
        Me.lblOverlegAccountant.TabIndex = 8
        Me.lblOverlegAccountant.Text = "Overleg met uw accountant."
        '
        'lblGrootboek
        '
        Me.lblGrootboek.Location = New System.Drawing.Point(39, 71)
        Me.lblGrootboek.Name = "lblGrootboek"
        Me.lblGrootboek.Size = New System.Drawing.Size(54, 13)
        Me.lblGrootboek.TabIndex = 7
        Me.lblGrootboek.Text = "Grootboek:"
        '
        'lblNaam
        '
        Me.lblNaam.Location = New System.Drawing.Point(39, 45)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Size = New System.Drawing.Size(31, 13)
        Me.lblNaam.TabIndex = 4
        Me.lblNaam.Text = "Naam:"
        '
        'txtGrootboek
        '
        Me.txtGrootboek.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtGrootboek.Location = New System.Drawing.Point(143, 68)
        Me.txtGrootboek.Name = "txtGrootboek"
        Me.txtGrootboek.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtGrootboek.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtGrootboek.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtGrootboek.Size = New System.Drawing.Size(201, 20)
        Me.txtGrootboek.TabIndex = 3
        '
        'grpCCVTerminal
        '
        Me.grpCCVTerminal.Controls.Add(Me.LabelControl6)
        Me.grpCCVTerminal.Controls.Add(Me.LabelControl5)
        Me.grpCCVTerminal.Controls.Add(Me.txtPort)
        Me.grpCCVTerminal.Controls.Add(Me.txtTerminalIP)
        Me.grpCCVTerminal.Controls.Add(Me.LabelControl4)
        Me.grpCCVTerminal.Controls.Add(Me.LabelControl3)
        Me.grpCCVTerminal.Controls.Add(Me.txtTerminalID)
        Me.grpCCVTerminal.Controls.Add(Me.cmbManagementSystemID)
        Me.grpCCVTerminal.Location = New System.Drawing.Point(22, 255)
        Me.grpCCVTerminal.Name = "grpCCVTerminal"
        Me.grpCCVTerminal.Size = New System.Drawing.Size(407, 200)
        Me.grpCCVTerminal.TabIndex = 5
        Me.grpCCVTerminal.Text = "CCV Terminal"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(39, 39)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(54, 13)
        Me.LabelControl3.TabIndex = 18
        Me.LabelControl3.Text = "Terminal ID"
        '
        'txtTerminalID
        '
        Me.txtTerminalID.Location = New System.Drawing.Point(178, 36)
        Me.txtTerminalID.Name = "txtTerminalID"
        Me.txtTerminalID.Size = New System.Drawing.Size(201, 20)
        Me.txtTerminalID.TabIndex = 17
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(39, 65)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(113, 13)
        Me.LabelControl4.TabIndex = 20
        Me.LabelControl4.Text = "Management system ID"
        '
        'cmbManagementSystemID
        '
        Me.cmbManagementSystemID.Location = New System.Drawing.Point(178, 62)
        Me.cmbManagementSystemID.Name = "cmbManagementSystemID"
        Me.cmbManagementSystemID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbManagementSystemID.Properties.Items.AddRange(New Object() {"08900000002", "08900000002", "08000000002"})
        Me.cmbManagementSystemID.Size = New System.Drawing.Size(201, 20)
        Me.cmbManagementSystemID.TabIndex = 19
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(39, 91)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl5.TabIndex = 22
        Me.LabelControl5.Text = "Terminal IP"
        '
        'txtTerminalIP
        '
        Me.txtTerminalIP.Location = New System.Drawing.Point(178, 88)
        Me.txtTerminalIP.Name = "txtTerminalIP"
        Me.txtTerminalIP.Size = New System.Drawing.Size(201, 20)
        Me.txtTerminalIP.TabIndex = 21
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(39, 117)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(20, 13)
        Me.LabelControl6.TabIndex = 18
        Me.LabelControl6.Text = "Port"
        '
        'txtPort
        '
        Me.txtPort.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPort.Location = New System.Drawing.Point(178, 114)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtPort.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtPort.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtPort.Size = New System.Drawing.Size(80, 20)
        Me.txtPort.TabIndex = 17
        '
        'usrBetaalwijzeEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpCCVTerminal)
        Me.Controls.Add(Me.grpBetaalwijze)
        Me.Name = "usrBetaalwijzeEditor"
        Me.Size = New System.Drawing.Size(931, 468)
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpBetaalwijze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBetaalwijze.ResumeLayout(False)
        Me.grpBetaalwijze.PerformLayout()
        CType(Me.chkUserForTerminal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkReferenceRequired.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllowCcv.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKruispost.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDagboekcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGrootboek.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpCCVTerminal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCCVTerminal.ResumeLayout(False)
        Me.grpCCVTerminal.PerformLayout()
        CType(Me.txtTerminalID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbManagementSystemID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTerminalIP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtOmschrijving As DevExpress.XtraEditors.TextEdit
    Friend WithEvents grpBetaalwijze As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblGrootboek As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtGrootboek As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblBeschrijvingBetaalwijze As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblOverlegAccountant As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDagboekcode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtKruispost As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents chkAllowCcv As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkReferenceRequired As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkUserForTerminal As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents grpCCVTerminal As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTerminalID As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPort As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtTerminalIP As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbManagementSystemID As DevExpress.XtraEditors.ComboBoxEdit

End Class
