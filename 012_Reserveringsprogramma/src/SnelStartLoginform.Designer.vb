<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SnelStartLoginform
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
        SuspendLayout()
        ' 
        ' SnelStartLoginform
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(551, 346)
        IconOptions.ShowIcon = False
        Margin = New Padding(2, 2, 2, 2)
        Name = "SnelStartLoginform"
        Text = "SnelStart"
        ResumeLayout(False)
    End Sub

    Private WithEvents WebBrowser As WebBrowser
End Class
