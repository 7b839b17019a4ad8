<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrKlant
    Inherits Reserveringsprogramma.MasterSlaveControlGrid

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                Controllers.KlantLijstController.InstanceGet().RemoveObserver(Me)
                If components IsNot Nothing Then
                    [Panel1].Controls.Clear()
                    components.Dispose()
                End If
                If varController IsNot Nothing Then
                    varController.Dispose()
                    varController = Nothing
                End If
                If varControl IsNot Nothing Then
                    varControl.Dispose()
                    varControl = Nothing
                End If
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.pnlSlave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSlave.SuspendLayout()
        CType(Me.Panel1_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Size = New System.Drawing.Size(907, 632)
        '
        'pnlSlave
        '
        Me.pnlSlave.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlSlave.Controls.Add(Me.Panel1)
        Me.pnlSlave.Size = New System.Drawing.Size(621, 632)
        '
        'Panel1_Fill_Panel
        '
        Me.Panel1_Fill_Panel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(621, 632)
        Me.Panel1.TabIndex = 19
        '
        'usrKlant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "usrKlant"
        Me.Size = New System.Drawing.Size(907, 632)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.pnlSlave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSlave.ResumeLayout(False)
        CType(Me.Panel1_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
End Class
