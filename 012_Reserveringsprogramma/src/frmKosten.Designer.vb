<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKosten
    Inherits BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    frmKosten_Fill_Panel.Controls.Clear()
                    components.Dispose()
                End If
                Me.varController.RemoveObserver(Me)
                If varController IsNot Nothing Then
                    varController.Dispose()
                    varController = Nothing
                End If

                If Me.varControl IsNot Nothing Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKosten))
        Me.frmKosten_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.frmKosten_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.SearchEditItem.EditWidth = 150
        Me.RibbonControl1.SearchEditItem.Id = -5000
        Me.RibbonControl1.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl1.Size = New System.Drawing.Size(800, 143)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        '
        'frmKosten_Fill_Panel
        '
        Me.frmKosten_Fill_Panel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.frmKosten_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmKosten_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmKosten_Fill_Panel.Location = New System.Drawing.Point(0, 143)
        Me.frmKosten_Fill_Panel.Name = "frmKosten_Fill_Panel"
        Me.frmKosten_Fill_Panel.Size = New System.Drawing.Size(800, 426)
        Me.frmKosten_Fill_Panel.TabIndex = 0
        '
        'frmKosten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.frmKosten_Fill_Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKosten"
        Me.Controls.SetChildIndex(Me.RibbonControl1, 0)
        Me.Controls.SetChildIndex(Me.frmKosten_Fill_Panel, 0)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.frmKosten_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents frmKosten_Fill_Panel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnHerberekenen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnToevoegenAanReserveringen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents groupPrijzen As DevExpress.XtraBars.Ribbon.RibbonPageGroup
End Class
