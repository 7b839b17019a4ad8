<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GanttViewerPerJaar
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                    components = Nothing
                    varMouseOverBrush.Dispose()
                    varMouseOverBrush = Nothing
                End If
            End If

            RemoveHandler DevExpress.LookAndFeel.UserLookAndFeel.Default.StyleChanged, New EventHandler(AddressOf Me.SkinChanged)
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.YearContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.YearContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenu
        '
        Me.YearContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDelete})
        Me.YearContextMenu.Name = "ContextMenu"
        Me.YearContextMenu.Size = New System.Drawing.Size(137, 26)
        '
        'mnuDelete
        '
        Me.mnuDelete.Image = Global.Reserveringsprogramma.My.Resources.Resources.delete2
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(136, 22)
        Me.mnuDelete.Text = "&Verwijderen"
        '
        'GanttViewerPerJaar
        '
        Me.Name = "GanttViewerPerJaar"
        Me.YearContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents YearContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem

End Class
