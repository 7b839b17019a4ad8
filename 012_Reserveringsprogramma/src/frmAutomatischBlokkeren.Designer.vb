<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutomatischBlokkeren
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose ( disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutomatischBlokkeren))
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtNachten = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.dtTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.txtNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 12)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(130, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Open periode's kleiner dan "
        '
        'txtNachten
        '
        Me.txtNachten.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNachten.Location = New System.Drawing.Point(148, 9)
        Me.txtNachten.Name = "txtNachten"
        Me.txtNachten.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtNachten.Size = New System.Drawing.Size(41, 20)
        Me.txtNachten.TabIndex = 1
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(195, 12)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(79, 13)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "dagen blokkeren"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(193, 82)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "&Ok"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(274, 82)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 4
        Me.btnAnnuleren.Text = "&Annuleren"
        '
        'dtTotEnMet
        '
        Me.dtTotEnMet.EditValue = Nothing
        Me.dtTotEnMet.Location = New System.Drawing.Point(148, 35)
        Me.dtTotEnMet.Name = "dtTotEnMet"
        Me.dtTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtTotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.dtTotEnMet.TabIndex = 9
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(42, 38)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(100, 13)
        Me.LabelControl3.TabIndex = 8
        Me.LabelControl3.Text = "Aankomst tot en met"
        '
        'frmAutomatischBlokkeren
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(361, 117)
        Me.Controls.Add(Me.dtTotEnMet)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.txtNachten)
        Me.Controls.Add(Me.LabelControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAutomatischBlokkeren"
        Me.Text = "Periode's automatisch blokkeren"
        CType(Me.txtNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNachten As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents dtTotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
End Class
