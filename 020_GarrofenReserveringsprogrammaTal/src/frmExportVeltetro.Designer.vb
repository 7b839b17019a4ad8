<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportVeltetro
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportVeltetro))
        Me.grpMeldescheintyp = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblAnzPersonen = New DevExpress.XtraEditors.LabelControl()
        Me.txtAnzPersonen = New DevExpress.XtraEditors.TextEdit()
        Me.RadioGroup1 = New DevExpress.XtraEditors.RadioGroup()
        Me.txtReservierung = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.grpMeldescheinnummer1 = New DevExpress.XtraEditors.GroupControl()
        Me.lblSubobjNr = New DevExpress.XtraEditors.LabelControl()
        Me.chkabgereist = New DevExpress.XtraEditors.CheckEdit()
        Me.txtlblSubobjNr = New DevExpress.XtraEditors.TextEdit()
        Me.chkAngereist = New DevExpress.XtraEditors.CheckEdit()
        Me.txtAbreise = New DevExpress.XtraEditors.DateEdit()
        Me.lblAbreise = New DevExpress.XtraEditors.LabelControl()
        Me.txtgeplanteAbreise = New DevExpress.XtraEditors.DateEdit()
        Me.lblgeplanteAbreise = New DevExpress.XtraEditors.LabelControl()
        Me.txtAnreise = New DevExpress.XtraEditors.DateEdit()
        Me.lblAnreise = New DevExpress.XtraEditors.LabelControl()
        Me.pnlGasten = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnVerzenden = New DevExpress.XtraEditors.SimpleButton()
        Me.btnPrint = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.chkGuestdata = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.grpMeldescheintyp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMeldescheintyp.SuspendLayout()
        CType(Me.txtAnzPersonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReservierung.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpMeldescheinnummer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMeldescheinnummer1.SuspendLayout()
        CType(Me.chkabgereist.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtlblSubobjNr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAngereist.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAbreise.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAbreise.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtgeplanteAbreise.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtgeplanteAbreise.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnreise.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnreise.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGuestdata.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpMeldescheintyp
        '
        Me.grpMeldescheintyp.Controls.Add(Me.LabelControl1)
        Me.grpMeldescheintyp.Controls.Add(Me.lblAnzPersonen)
        Me.grpMeldescheintyp.Controls.Add(Me.txtAnzPersonen)
        Me.grpMeldescheintyp.Controls.Add(Me.RadioGroup1)
        Me.grpMeldescheintyp.Controls.Add(Me.txtReservierung)
        Me.grpMeldescheintyp.Location = New System.Drawing.Point(12, 9)
        Me.grpMeldescheintyp.Name = "grpMeldescheintyp"
        Me.grpMeldescheintyp.Size = New System.Drawing.Size(745, 60)
        Me.grpMeldescheintyp.TabIndex = 1
        Me.grpMeldescheintyp.Text = "Meldescheintyp"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(496, 32)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(68, 13)
        Me.LabelControl1.TabIndex = 5
        Me.LabelControl1.Text = "Reservierung:"
        '
        'lblAnzPersonen
        '
        Me.lblAnzPersonen.Location = New System.Drawing.Point(330, 32)
        Me.lblAnzPersonen.Name = "lblAnzPersonen"
        Me.lblAnzPersonen.Size = New System.Drawing.Size(71, 13)
        Me.lblAnzPersonen.TabIndex = 3
        Me.lblAnzPersonen.Text = "Anz.Personen:"
        '
        'txtAnzPersonen
        '
        Me.txtAnzPersonen.Location = New System.Drawing.Point(408, 29)
        Me.txtAnzPersonen.Name = "txtAnzPersonen"
        Me.txtAnzPersonen.Size = New System.Drawing.Size(59, 20)
        Me.txtAnzPersonen.TabIndex = 2
        '
        'RadioGroup1
        '
        Me.RadioGroup1.EditValue = CType(0S, Short)
        Me.RadioGroup1.Location = New System.Drawing.Point(104, 24)
        Me.RadioGroup1.Name = "RadioGroup1"
        Me.RadioGroup1.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(0S, Short), "Individualgast"), New DevExpress.XtraEditors.Controls.RadioGroupItem("1", "Reisegruppe")})
        Me.RadioGroup1.Size = New System.Drawing.Size(203, 30)
        Me.RadioGroup1.TabIndex = 0
        '
        'txtReservierung
        '
        Me.txtReservierung.EditValue = "Vorregistrierung"
        Me.txtReservierung.Location = New System.Drawing.Point(570, 29)
        Me.txtReservierung.Name = "txtReservierung"
        Me.txtReservierung.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtReservierung.Properties.Items.AddRange(New Object() {"Registrierung", "Vorregistrierung"})
        Me.txtReservierung.Size = New System.Drawing.Size(140, 20)
        Me.txtReservierung.TabIndex = 4
        '
        'grpMeldescheinnummer1
        '
        Me.grpMeldescheinnummer1.Controls.Add(Me.chkGuestdata)
        Me.grpMeldescheinnummer1.Controls.Add(Me.lblSubobjNr)
        Me.grpMeldescheinnummer1.Controls.Add(Me.chkabgereist)
        Me.grpMeldescheinnummer1.Controls.Add(Me.txtlblSubobjNr)
        Me.grpMeldescheinnummer1.Controls.Add(Me.chkAngereist)
        Me.grpMeldescheinnummer1.Controls.Add(Me.txtAbreise)
        Me.grpMeldescheinnummer1.Controls.Add(Me.lblAbreise)
        Me.grpMeldescheinnummer1.Controls.Add(Me.txtgeplanteAbreise)
        Me.grpMeldescheinnummer1.Controls.Add(Me.lblgeplanteAbreise)
        Me.grpMeldescheinnummer1.Controls.Add(Me.txtAnreise)
        Me.grpMeldescheinnummer1.Controls.Add(Me.lblAnreise)
        Me.grpMeldescheinnummer1.Location = New System.Drawing.Point(12, 75)
        Me.grpMeldescheinnummer1.Name = "grpMeldescheinnummer1"
        Me.grpMeldescheinnummer1.Size = New System.Drawing.Size(745, 134)
        Me.grpMeldescheinnummer1.TabIndex = 2
        Me.grpMeldescheinnummer1.Text = "Meldescheinnummer -1  Individualgast"
        '
        'lblSubobjNr
        '
        Me.lblSubobjNr.Location = New System.Drawing.Point(294, 88)
        Me.lblSubobjNr.Name = "lblSubobjNr"
        Me.lblSubobjNr.Size = New System.Drawing.Size(52, 13)
        Me.lblSubobjNr.TabIndex = 5
        Me.lblSubobjNr.Text = "Subobj.Nr:"
        '
        'chkabgereist
        '
        Me.chkabgereist.Location = New System.Drawing.Point(373, 60)
        Me.chkabgereist.Name = "chkabgereist"
        Me.chkabgereist.Properties.Caption = "abgereist "
        Me.chkabgereist.Size = New System.Drawing.Size(75, 19)
        Me.chkabgereist.TabIndex = 9
        '
        'txtlblSubobjNr
        '
        Me.txtlblSubobjNr.Location = New System.Drawing.Point(372, 85)
        Me.txtlblSubobjNr.Name = "txtlblSubobjNr"
        Me.txtlblSubobjNr.Size = New System.Drawing.Size(59, 20)
        Me.txtlblSubobjNr.TabIndex = 4
        '
        'chkAngereist
        '
        Me.chkAngereist.Location = New System.Drawing.Point(373, 34)
        Me.chkAngereist.Name = "chkAngereist"
        Me.chkAngereist.Properties.Caption = "angereist"
        Me.chkAngereist.Size = New System.Drawing.Size(75, 19)
        Me.chkAngereist.TabIndex = 8
        '
        'txtAbreise
        '
        Me.txtAbreise.EditValue = Nothing
        Me.txtAbreise.Location = New System.Drawing.Point(108, 85)
        Me.txtAbreise.Name = "txtAbreise"
        Me.txtAbreise.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAbreise.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAbreise.Size = New System.Drawing.Size(100, 20)
        Me.txtAbreise.TabIndex = 7
        '
        'lblAbreise
        '
        Me.lblAbreise.Location = New System.Drawing.Point(17, 88)
        Me.lblAbreise.Name = "lblAbreise"
        Me.lblAbreise.Size = New System.Drawing.Size(40, 13)
        Me.lblAbreise.TabIndex = 6
        Me.lblAbreise.Text = "Abreise:"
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
        Me.lblgeplanteAbreise.Size = New System.Drawing.Size(85, 13)
        Me.lblgeplanteAbreise.TabIndex = 4
        Me.lblgeplanteAbreise.Text = "geplante Abreise:"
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
        Me.lblAnreise.Size = New System.Drawing.Size(40, 13)
        Me.lblAnreise.TabIndex = 2
        Me.lblAnreise.Text = "Anreise:"
        '
        'pnlGasten
        '
        Me.pnlGasten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlGasten.AutoScroll = True
        Me.pnlGasten.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlGasten.Location = New System.Drawing.Point(12, 215)
        Me.pnlGasten.Name = "pnlGasten"
        Me.pnlGasten.Size = New System.Drawing.Size(745, 427)
        Me.pnlGasten.TabIndex = 10
        Me.pnlGasten.WrapContents = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(682, 652)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Stornieren"
        '
        'btnVerzenden
        '
        Me.btnVerzenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerzenden.Location = New System.Drawing.Point(601, 652)
        Me.btnVerzenden.Name = "btnVerzenden"
        Me.btnVerzenden.Size = New System.Drawing.Size(75, 23)
        Me.btnVerzenden.TabIndex = 12
        Me.btnVerzenden.Text = "Versand"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(12, 652)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(102, 23)
        Me.btnPrint.TabIndex = 13
        Me.btnPrint.Text = "Print registration"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(120, 652)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(102, 23)
        Me.SimpleButton1.TabIndex = 14
        Me.SimpleButton1.Text = "Print guest card"
        '
        'chkGuestdata
        '
        Me.chkGuestdata.Location = New System.Drawing.Point(108, 109)
        Me.chkGuestdata.Name = "chkGuestdata"
        Me.chkGuestdata.Properties.Caption = "Zustimmung gästekarte (persönliche Daten senden)"
        Me.chkGuestdata.Size = New System.Drawing.Size(300, 19)
        Me.chkGuestdata.TabIndex = 10
        '
        'frmExportVeltetro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(769, 687)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnVerzenden)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlGasten)
        Me.Controls.Add(Me.grpMeldescheinnummer1)
        Me.Controls.Add(Me.grpMeldescheintyp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExportVeltetro"
        Me.Text = "Export naar Veltetro"
        CType(Me.grpMeldescheintyp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMeldescheintyp.ResumeLayout(False)
        Me.grpMeldescheintyp.PerformLayout()
        CType(Me.txtAnzPersonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReservierung.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpMeldescheinnummer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMeldescheinnummer1.ResumeLayout(False)
        Me.grpMeldescheinnummer1.PerformLayout()
        CType(Me.chkabgereist.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtlblSubobjNr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAngereist.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAbreise.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAbreise.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtgeplanteAbreise.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtgeplanteAbreise.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnreise.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnreise.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGuestdata.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpMeldescheintyp As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblAnzPersonen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAnzPersonen As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RadioGroup1 As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents grpMeldescheinnummer1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblSubobjNr As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkabgereist As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtlblSubobjNr As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkAngereist As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtAbreise As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblAbreise As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtgeplanteAbreise As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblgeplanteAbreise As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAnreise As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblAnreise As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pnlGasten As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnVerzenden As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtReservierung As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkGuestdata As DevExpress.XtraEditors.CheckEdit

End Class
