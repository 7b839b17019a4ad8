<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBetaalwijze
    Inherits BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
            If Not varController Is Nothing Then
                varController.RemoveObserver(Me)
                varController.Dispose()
                varController = Nothing
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmBetaalwijze))
        PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        CType(RibbonControl1, ComponentModel.ISupportInitialize).BeginInit()
        CType(PanelControl1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' RibbonControl1
        ' 
        RibbonControl1.ExpandCollapseItem.Id = 0
        RibbonControl1.SearchEditItem.EditWidth = 150
        RibbonControl1.SearchEditItem.Id = -5000
        RibbonControl1.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        RibbonControl1.Size = New Size(984, 143)
        RibbonControl1.Toolbar.ShowCustomizeItem = False
        ' 
        ' PanelControl1
        ' 
        PanelControl1.Dock = DockStyle.Fill
        PanelControl1.Location = New Point(0, 143)
        PanelControl1.Name = "PanelControl1"
        PanelControl1.Size = New Size(984, 453)
        PanelControl1.TabIndex = 2
        ' 
        ' frmBetaalwijze
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(984, 627)
        Controls.Add(PanelControl1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "frmBetaalwijze"
        Text = "Vakantie's"
        Controls.SetChildIndex(RibbonControl1, 0)
        Controls.SetChildIndex(PanelControl1, 0)
        CType(RibbonControl1, ComponentModel.ISupportInitialize).EndInit()
        CType(PanelControl1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl

End Class
