<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportAvs
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnExport = New DevExpress.XtraEditors.SimpleButton()
        Me.lblVertrekVanaf = New DevExpress.XtraEditors.LabelControl()
        Me.dtVertrekVanaf = New DevExpress.XtraEditors.DateEdit()
        CType(Me.dtVertrekVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtVertrekVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(286, 96)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 28)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Annuleren"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(193, 96)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(87, 28)
        Me.btnExport.TabIndex = 1
        Me.btnExport.Text = "Export"
        '
        'lblVertrekVanaf
        '
        Me.lblVertrekVanaf.Location = New System.Drawing.Point(27, 33)
        Me.lblVertrekVanaf.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblVertrekVanaf.Name = "lblVertrekVanaf"
        Me.lblVertrekVanaf.Size = New System.Drawing.Size(74, 16)
        Me.lblVertrekVanaf.TabIndex = 2
        Me.lblVertrekVanaf.Text = "Aankomst op"
        '
        'dtVertrekVanaf
        '
        Me.dtVertrekVanaf.EditValue = Nothing
        Me.dtVertrekVanaf.Location = New System.Drawing.Point(137, 30)
        Me.dtVertrekVanaf.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.dtVertrekVanaf.Name = "dtVertrekVanaf"
        Me.dtVertrekVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtVertrekVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtVertrekVanaf.Size = New System.Drawing.Size(236, 22)
        Me.dtVertrekVanaf.TabIndex = 4
        '
        'frmExportAvs
        '
        Me.AcceptButton = Me.btnExport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(394, 146)
        Me.Controls.Add(Me.dtVertrekVanaf)
        Me.Controls.Add(Me.lblVertrekVanaf)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnCancel)
        Me.IconOptions.SvgImage = My.Resources.svgImages.box_out
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmExportAvs"
        Me.Text = "Export AVS"
        CType(Me.dtVertrekVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtVertrekVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnExport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblVertrekVanaf As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtVertrekVanaf As DevExpress.XtraEditors.DateEdit
End Class
