<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmLayoutBrief
    Inherits BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                PanelControl1.Controls.Clear()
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
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As Global.System.ComponentModel.ComponentResourceManager = New Global.System.ComponentModel.ComponentResourceManager(GetType(frmLayoutBrief))
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.grpActies = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnUitgebreideEditor = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSnapEditor = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnUitgebreideEditor, Me.btnSnapEditor})
        Me.RibbonControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RibbonControl1.MaxItemId = 14
        Me.RibbonControl1.SearchEditItem.EditWidth = 150
        Me.RibbonControl1.SearchEditItem.Id = -5000
        Me.RibbonControl1.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl1.Size = New System.Drawing.Size(873, 143)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        '
        'PanelControl1
        '
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl1.Location = New System.Drawing.Point(0, 143)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(873, 418)
        Me.PanelControl1.TabIndex = 2
        '
        'grpActies
        '
        Me.grpActies.ItemLinks.Add(Me.btnUitgebreideEditor)
        Me.grpActies.Name = "grpActies"
        Me.grpActies.ShowCaptionButton = False
        Me.grpActies.Text = "Acties"
        '
        'btnUitgebreideEditor
        '
        Me.btnUitgebreideEditor.Caption = "Uitgebreide editor"
        Me.btnUitgebreideEditor.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnUitgebreideEditor.Id = 12
        Me.btnUitgebreideEditor.Name = "btnUitgebreideEditor"
        '
        'btnSnapEditor
        '
        Me.btnSnapEditor.Caption = "SnapEditor"
        Me.btnSnapEditor.Id = 13
        Me.btnSnapEditor.Name = "btnSnapEditor"
        '
        'frmLayoutBrief
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(873, 592)
        Me.Controls.Add(Me.PanelControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmLayoutBrief"
        Me.Controls.SetChildIndex(Me.RibbonControl1, 0)
        Me.Controls.SetChildIndex(Me.PanelControl1, 0)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnUitgebreideEditor As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents grpActies As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnSnapEditor As DevExpress.XtraBars.BarButtonItem
End Class
