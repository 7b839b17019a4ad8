<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAuditViewer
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
        Me.GridControlAudit = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAudit = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.ShowLeftButton = New DevExpress.XtraEditors.SimpleButton()
        Me.ShowRightButton = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.GridControlAudit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAudit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControlAudit
        '
        Me.GridControlAudit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlAudit.Location = New System.Drawing.Point(12, 33)
        Me.GridControlAudit.MainView = Me.GridViewAudit
        Me.GridControlAudit.Name = "GridControlAudit"
        Me.GridControlAudit.Size = New System.Drawing.Size(585, 436)
        Me.GridControlAudit.TabIndex = 0
        Me.GridControlAudit.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAudit})
        '
        'GridViewAudit
        '
        Me.GridViewAudit.FixedLineWidth = 3
        Me.GridViewAudit.GridControl = Me.GridControlAudit
        Me.GridViewAudit.Name = "GridViewAudit"
        Me.GridViewAudit.OptionsBehavior.Editable = False
        Me.GridViewAudit.OptionsCustomization.AllowGroup = False
        Me.GridViewAudit.OptionsView.ShowGroupPanel = False
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Location = New System.Drawing.Point(12, 1)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(573, 26)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "De reservering is al gewijzigd door een andere gebruiker, hieronder de wijzigingen" & _
    ". Voer deze wijzigingen ook door. Hierna kunt u de reservering opslaan."
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(522, 475)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Annuleren"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(441, 475)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "&Ok"
        '
        'ShowLeftButton
        '
        Me.ShowLeftButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ShowLeftButton.Location = New System.Drawing.Point(12, 474)
        Me.ShowLeftButton.Name = "ShowLeftButton"
        Me.ShowLeftButton.Size = New System.Drawing.Size(75, 23)
        Me.ShowLeftButton.TabIndex = 4
        Me.ShowLeftButton.Text = "Bekijk links"
        '
        'ShowRightButton
        '
        Me.ShowRightButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ShowRightButton.Location = New System.Drawing.Point(92, 474)
        Me.ShowRightButton.Name = "ShowRightButton"
        Me.ShowRightButton.Size = New System.Drawing.Size(75, 23)
        Me.ShowRightButton.TabIndex = 5
        Me.ShowRightButton.Text = "Bekijk rechts"
        '
        'frmAuditViewer
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(609, 509)
        Me.Controls.Add(Me.ShowRightButton)
        Me.Controls.Add(Me.ShowLeftButton)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.GridControlAudit)
        Me.IconOptions.ShowIcon = False
        Me.Name = "frmAuditViewer"
        Me.Text = "Wijzigingen"
        CType(Me.GridControlAudit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAudit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridControlAudit As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAudit As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ShowLeftButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ShowRightButton As DevExpress.XtraEditors.SimpleButton
End Class
