<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MasterSlaveControl
    Inherits MasterControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
                components = Nothing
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
        Me.SplitContainer1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.Panel1_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        Me.pnlSlave = New DevExpress.XtraEditors.PanelControl()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1_Fill_Panel)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlSlave)
        Me.SplitContainer1.Size = New System.Drawing.Size(843, 632)
        Me.SplitContainer1.SplitterPosition = 281
        Me.SplitContainer1.TabIndex = 0
        '
        'Panel1_Fill_Panel
        '
        Me.Panel1_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel1_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.Panel1_Fill_Panel.Name = "Panel1_Fill_Panel"
        Me.Panel1_Fill_Panel.Size = New System.Drawing.Size(281, 632)
        Me.Panel1_Fill_Panel.TabIndex = 0
        '
        'pnlSlave
        '
        Me.pnlSlave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSlave.Location = New System.Drawing.Point(0, 0)
        Me.pnlSlave.Name = "pnlSlave"
        Me.pnlSlave.Size = New System.Drawing.Size(558, 632)
        Me.pnlSlave.TabIndex = 0
        '
        'MasterSlaveControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "MasterSlaveControl"
        Me.Size = New System.Drawing.Size(843, 632)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Protected Friend WithEvents SplitContainer1 As DevExpress.XtraEditors.SplitContainerControl
    Public WithEvents pnlSlave As DevExpress.XtraEditors.PanelControl
    Protected Friend WithEvents Panel1_Fill_Panel As DevExpress.XtraEditors.PanelControl
End Class
