<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrRateplan
    Inherits Reserveringsprogramma.MasterSlaveControlGrid

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            My.Settings.frmAccNavHorizontal = SplitContainer1.Horizontal
            Controllers.RateplanLijstController.InstanceGet.RemoveObserver(Me)
            _controller?.Dispose()
            _controller = Nothing
            _control?.Dispose()
            _control = Nothing
            Panel1?.Controls?.Clear()
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Components created by the Form Designer (Windows Forms designer)
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New DevExpress.XtraEditors.PanelControl()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer1.SuspendLayout
        CType(Me.pnlSlave,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlSlave.SuspendLayout
        CType(Me.Panel1_Fill_Panel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Panel1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Size = New System.Drawing.Size(967, 580)
        '
        'pnlSlave
        '
        Me.pnlSlave.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlSlave.Controls.Add(Me.Panel1)
        Me.pnlSlave.Size = New System.Drawing.Size(681, 580)
        '
        'Panel1_Fill_Panel
        '
        Me.Panel1_Fill_Panel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.Panel1_Fill_Panel.Size = New System.Drawing.Size(281, 580)
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(681, 580)
        Me.Panel1.TabIndex = 4
        '
        'usrAccommodatie
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "usrAccommodatie"
        Me.Size = New System.Drawing.Size(967, 580)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit
        Me.SplitContainer1.ResumeLayout(false)
        CType(Me.pnlSlave,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlSlave.ResumeLayout(false)
        CType(Me.Panel1_Fill_Panel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Panel1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
    End Sub
    Friend WithEvents Panel1 As DevExpress.XtraEditors.PanelControl
End Class
