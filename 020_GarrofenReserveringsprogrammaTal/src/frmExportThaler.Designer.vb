<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportThaler
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportThaler))
        Me.grpInstellingen = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPassword = New DevExpress.XtraEditors.TextEdit()
        Me.txtLandlordNr = New DevExpress.XtraEditors.LabelControl()
        Me.txtUsername = New DevExpress.XtraEditors.TextEdit()
        Me.lblBetriebskennzeichen = New DevExpress.XtraEditors.LabelControl()
        Me.txtBetriebnr = New DevExpress.XtraEditors.TextEdit()
        Me.lblGemeindeNummer = New DevExpress.XtraEditors.LabelControl()
        Me.txtGemeindeoestat = New DevExpress.XtraEditors.TextEdit()
        Me.lblBenutzername = New DevExpress.XtraEditors.LabelControl()
        Me.txtBearbeiter = New DevExpress.XtraEditors.TextEdit()
        Me.lblMCNummer = New DevExpress.XtraEditors.LabelControl()
        Me.txtMblattnr = New DevExpress.XtraEditors.TextEdit()
        Me.lblAnzPersonen = New DevExpress.XtraEditors.LabelControl()
        Me.txtAnzPersonen = New DevExpress.XtraEditors.TextEdit()
        Me.grpMeldescheinnummer1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtgeplanteAbreise = New DevExpress.XtraEditors.DateEdit()
        Me.lblgeplanteAbreise = New DevExpress.XtraEditors.LabelControl()
        Me.txtAnreise = New DevExpress.XtraEditors.DateEdit()
        Me.lblAnreise = New DevExpress.XtraEditors.LabelControl()
        Me.cmbNation = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.pnlGasten = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnVerzenden = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grpInstellingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInstellingen.SuspendLayout()
        CType(Me.txtPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsername.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBetriebnr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGemeindeoestat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBearbeiter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMblattnr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnzPersonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpMeldescheinnummer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMeldescheinnummer1.SuspendLayout()
        CType(Me.txtgeplanteAbreise.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtgeplanteAbreise.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnreise.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnreise.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpInstellingen
        '
        Me.grpInstellingen.Controls.Add(Me.LabelControl3)
        Me.grpInstellingen.Controls.Add(Me.txtPassword)
        Me.grpInstellingen.Controls.Add(Me.txtLandlordNr)
        Me.grpInstellingen.Controls.Add(Me.txtUsername)
        Me.grpInstellingen.Controls.Add(Me.lblBetriebskennzeichen)
        Me.grpInstellingen.Controls.Add(Me.txtBetriebnr)
        Me.grpInstellingen.Controls.Add(Me.lblGemeindeNummer)
        Me.grpInstellingen.Controls.Add(Me.txtGemeindeoestat)
        Me.grpInstellingen.Controls.Add(Me.lblBenutzername)
        Me.grpInstellingen.Controls.Add(Me.txtBearbeiter)
        Me.grpInstellingen.Controls.Add(Me.lblMCNummer)
        Me.grpInstellingen.Controls.Add(Me.txtMblattnr)
        Me.grpInstellingen.Location = New System.Drawing.Point(12, 12)
        Me.grpInstellingen.Name = "grpInstellingen"
        Me.grpInstellingen.Size = New System.Drawing.Size(745, 111)
        Me.grpInstellingen.TabIndex = 0
        Me.grpInstellingen.Text = "Einstellung"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(354, 83)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl3.TabIndex = 13
        Me.LabelControl3.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(494, 80)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(203, 20)
        Me.txtPassword.TabIndex = 12
        '
        'txtLandlordNr
        '
        Me.txtLandlordNr.Location = New System.Drawing.Point(354, 57)
        Me.txtLandlordNr.Name = "txtLandlordNr"
        Me.txtLandlordNr.Size = New System.Drawing.Size(56, 13)
        Me.txtLandlordNr.TabIndex = 11
        Me.txtLandlordNr.Text = "LandlordNr:"
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(494, 54)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(203, 20)
        Me.txtUsername.TabIndex = 10
        '
        'lblBetriebskennzeichen
        '
        Me.lblBetriebskennzeichen.Location = New System.Drawing.Point(354, 31)
        Me.lblBetriebskennzeichen.Name = "lblBetriebskennzeichen"
        Me.lblBetriebskennzeichen.Size = New System.Drawing.Size(85, 13)
        Me.lblBetriebskennzeichen.TabIndex = 9
        Me.lblBetriebskennzeichen.Text = "Betrieb betriebnr:"
        '
        'txtBetriebnr
        '
        Me.txtBetriebnr.Location = New System.Drawing.Point(494, 28)
        Me.txtBetriebnr.Name = "txtBetriebnr"
        Me.txtBetriebnr.Size = New System.Drawing.Size(203, 20)
        Me.txtBetriebnr.TabIndex = 8
        '
        'lblGemeindeNummer
        '
        Me.lblGemeindeNummer.Location = New System.Drawing.Point(17, 83)
        Me.lblGemeindeNummer.Name = "lblGemeindeNummer"
        Me.lblGemeindeNummer.Size = New System.Drawing.Size(86, 13)
        Me.lblGemeindeNummer.TabIndex = 7
        Me.lblGemeindeNummer.Text = "Gemeinde-oestat:"
        '
        'txtGemeindeoestat
        '
        Me.txtGemeindeoestat.Location = New System.Drawing.Point(104, 80)
        Me.txtGemeindeoestat.Name = "txtGemeindeoestat"
        Me.txtGemeindeoestat.Size = New System.Drawing.Size(203, 20)
        Me.txtGemeindeoestat.TabIndex = 6
        '
        'lblBenutzername
        '
        Me.lblBenutzername.Location = New System.Drawing.Point(17, 57)
        Me.lblBenutzername.Name = "lblBenutzername"
        Me.lblBenutzername.Size = New System.Drawing.Size(54, 13)
        Me.lblBenutzername.TabIndex = 3
        Me.lblBenutzername.Text = "Bearbeiter:"
        '
        'txtBearbeiter
        '
        Me.txtBearbeiter.Location = New System.Drawing.Point(104, 54)
        Me.txtBearbeiter.Name = "txtBearbeiter"
        Me.txtBearbeiter.Size = New System.Drawing.Size(203, 20)
        Me.txtBearbeiter.TabIndex = 2
        '
        'lblMCNummer
        '
        Me.lblMCNummer.Location = New System.Drawing.Point(17, 31)
        Me.lblMCNummer.Name = "lblMCNummer"
        Me.lblMCNummer.Size = New System.Drawing.Size(44, 13)
        Me.lblMCNummer.TabIndex = 1
        Me.lblMCNummer.Text = "Mblattnr:"
        '
        'txtMblattnr
        '
        Me.txtMblattnr.Location = New System.Drawing.Point(104, 28)
        Me.txtMblattnr.Name = "txtMblattnr"
        Me.txtMblattnr.Size = New System.Drawing.Size(203, 20)
        Me.txtMblattnr.TabIndex = 0
        '
        'lblAnzPersonen
        '
        Me.lblAnzPersonen.Location = New System.Drawing.Point(354, 62)
        Me.lblAnzPersonen.Name = "lblAnzPersonen"
        Me.lblAnzPersonen.Size = New System.Drawing.Size(71, 13)
        Me.lblAnzPersonen.TabIndex = 3
        Me.lblAnzPersonen.Text = "Anz.Personen:"
        '
        'txtAnzPersonen
        '
        Me.txtAnzPersonen.Location = New System.Drawing.Point(494, 59)
        Me.txtAnzPersonen.Name = "txtAnzPersonen"
        Me.txtAnzPersonen.Size = New System.Drawing.Size(59, 20)
        Me.txtAnzPersonen.TabIndex = 2
        '
        'grpMeldescheinnummer1
        '
        Me.grpMeldescheinnummer1.Controls.Add(Me.LabelControl2)
        Me.grpMeldescheinnummer1.Controls.Add(Me.lblAnzPersonen)
        Me.grpMeldescheinnummer1.Controls.Add(Me.txtgeplanteAbreise)
        Me.grpMeldescheinnummer1.Controls.Add(Me.txtAnzPersonen)
        Me.grpMeldescheinnummer1.Controls.Add(Me.lblgeplanteAbreise)
        Me.grpMeldescheinnummer1.Controls.Add(Me.txtAnreise)
        Me.grpMeldescheinnummer1.Controls.Add(Me.lblAnreise)
        Me.grpMeldescheinnummer1.Controls.Add(Me.cmbNation)
        Me.grpMeldescheinnummer1.Location = New System.Drawing.Point(12, 129)
        Me.grpMeldescheinnummer1.Name = "grpMeldescheinnummer1"
        Me.grpMeldescheinnummer1.Size = New System.Drawing.Size(745, 93)
        Me.grpMeldescheinnummer1.TabIndex = 2
        Me.grpMeldescheinnummer1.Text = "Meldeblatt"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(354, 36)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl2.TabIndex = 6
        Me.LabelControl2.Text = "LandschlNr:"
        '
        'txtgeplanteAbreise
        '
        Me.txtgeplanteAbreise.EditValue = Nothing
        Me.txtgeplanteAbreise.Location = New System.Drawing.Point(108, 59)
        Me.txtgeplanteAbreise.Name = "txtgeplanteAbreise"
        Me.txtgeplanteAbreise.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtgeplanteAbreise.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtgeplanteAbreise.Size = New System.Drawing.Size(100, 20)
        Me.txtgeplanteAbreise.TabIndex = 5
        '
        'lblgeplanteAbreise
        '
        Me.lblgeplanteAbreise.Location = New System.Drawing.Point(17, 62)
        Me.lblgeplanteAbreise.Name = "lblgeplanteAbreise"
        Me.lblgeplanteAbreise.Size = New System.Drawing.Size(53, 13)
        Me.lblgeplanteAbreise.TabIndex = 4
        Me.lblgeplanteAbreise.Text = "Abgeplant:"
        '
        'txtAnreise
        '
        Me.txtAnreise.EditValue = Nothing
        Me.txtAnreise.Location = New System.Drawing.Point(108, 33)
        Me.txtAnreise.Name = "txtAnreise"
        Me.txtAnreise.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAnreise.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAnreise.Size = New System.Drawing.Size(100, 20)
        Me.txtAnreise.TabIndex = 3
        '
        'lblAnreise
        '
        Me.lblAnreise.Location = New System.Drawing.Point(17, 36)
        Me.lblAnreise.Name = "lblAnreise"
        Me.lblAnreise.Size = New System.Drawing.Size(42, 13)
        Me.lblAnreise.TabIndex = 2
        Me.lblAnreise.Text = "Ankunft:"
        '
        'cmbNation
        '
        Me.cmbNation.Location = New System.Drawing.Point(494, 33)
        Me.cmbNation.Name = "cmbNation"
        Me.cmbNation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbNation.Properties.PopupSizeable = True
        Me.cmbNation.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbNation.Size = New System.Drawing.Size(203, 20)
        Me.cmbNation.TabIndex = 10
        '
        'pnlGasten
        '
        Me.pnlGasten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlGasten.AutoScroll = True
        Me.pnlGasten.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlGasten.Location = New System.Drawing.Point(12, 228)
        Me.pnlGasten.Name = "pnlGasten"
        Me.pnlGasten.Size = New System.Drawing.Size(745, 352)
        Me.pnlGasten.TabIndex = 10
        Me.pnlGasten.WrapContents = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(682, 589)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Stornieren"
        '
        'btnVerzenden
        '
        Me.btnVerzenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerzenden.Location = New System.Drawing.Point(601, 589)
        Me.btnVerzenden.Name = "btnVerzenden"
        Me.btnVerzenden.Size = New System.Drawing.Size(75, 23)
        Me.btnVerzenden.TabIndex = 12
        Me.btnVerzenden.Text = "Versand"
        '
        'frmExportThaler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(769, 624)
        Me.Controls.Add(Me.btnVerzenden)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlGasten)
        Me.Controls.Add(Me.grpMeldescheinnummer1)
        Me.Controls.Add(Me.grpInstellingen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExportThaler"
        Me.Text = "Export naar Thaler"
        CType(Me.grpInstellingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInstellingen.ResumeLayout(False)
        Me.grpInstellingen.PerformLayout()
        CType(Me.txtPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsername.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBetriebnr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGemeindeoestat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBearbeiter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMblattnr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnzPersonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpMeldescheinnummer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMeldescheinnummer1.ResumeLayout(False)
        Me.grpMeldescheinnummer1.PerformLayout()
        CType(Me.txtgeplanteAbreise.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtgeplanteAbreise.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnreise.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnreise.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpInstellingen As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblBenutzername As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBearbeiter As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblMCNummer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMblattnr As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblBetriebskennzeichen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBetriebnr As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblGemeindeNummer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtGemeindeoestat As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblAnzPersonen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAnzPersonen As DevExpress.XtraEditors.TextEdit
    Friend WithEvents grpMeldescheinnummer1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtgeplanteAbreise As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblgeplanteAbreise As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAnreise As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblAnreise As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pnlGasten As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnVerzenden As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbNation As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtLandlordNr As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtUsername As DevExpress.XtraEditors.TextEdit
End Class
