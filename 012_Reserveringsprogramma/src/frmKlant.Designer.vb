<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKlant
    Inherits BaseForm

    'Form overrides dispose to clean up the component list.
    ''' <summary>
    ''' Dispose of allocated resources
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                'Make sure we dispose of everything in the Components collection
                If components IsNot Nothing Then
                    frmKlant_Fill_Panel.Controls.Clear()
                    components.Dispose()
                End If
                If varController IsNot Nothing Then
                    varController.RemoveObserver(Me)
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

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKlant))
        Me.frmKlant_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.frmKlant_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.SearchEditItem.EditWidth = 150
        Me.RibbonControl1.SearchEditItem.Id = -5000
        Me.RibbonControl1.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl1.Size = New System.Drawing.Size(800, 143)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = false
        '
        'frmKlant_Fill_Panel
        '
        Me.frmKlant_Fill_Panel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.frmKlant_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmKlant_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmKlant_Fill_Panel.Location = New System.Drawing.Point(0, 143)
        Me.frmKlant_Fill_Panel.Name = "frmKlant_Fill_Panel"
        Me.frmKlant_Fill_Panel.Size = New System.Drawing.Size(800, 426)
        Me.frmKlant_Fill_Panel.TabIndex = 0
        '
        'frmKlant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.frmKlant_Fill_Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Name = "frmKlant"
        Me.Text = "KLant"
        Me.Controls.SetChildIndex(Me.RibbonControl1, 0)
        Me.Controls.SetChildIndex(Me.frmKlant_Fill_Panel, 0)
        CType(Me.RibbonControl1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.frmKlant_Fill_Panel,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents frmKlant_Fill_Panel As DevExpress.XtraEditors.PanelControl
End Class
