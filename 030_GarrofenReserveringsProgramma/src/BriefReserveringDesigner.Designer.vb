<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BriefReserveringDesigner
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RichEditControl1 = New DevExpress.XtraRichEdit.RichEditControl()
        Me.ReserveringMailMergeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.KlantMailMergeBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.ReserveringMailMergeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KlantMailMergeBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RichEditControl1
        '
        Me.RichEditControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichEditControl1.Location = New System.Drawing.Point(0, 0)
        Me.RichEditControl1.Name = "RichEditControl1"
        Me.RichEditControl1.Size = New System.Drawing.Size(800, 600)
        Me.RichEditControl1.TabIndex = 0
        '
        'BriefReserveringDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.RichEditControl1)
        Me.Name = "BriefReserveringDesigner"
        Me.Text = "Brief ontwerpen"
        CType(Me.ReserveringMailMergeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KlantMailMergeBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents RichEditControl1 As DevExpress.XtraRichEdit.RichEditControl
    Public WithEvents ReserveringMailMergeBindingSource As System.Windows.Forms.BindingSource
    Public WithEvents KlantMailMergeBindingSource As System.Windows.Forms.BindingSource
End Class
