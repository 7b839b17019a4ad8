<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmReserveringLayout
    Inherits Reserveringsprogramma.BaseForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReserveringLayout))
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.btnLayoutAanpassen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnLayoutLaden = New DevExpress.XtraBars.BarButtonItem()
        Me.btnLayoutStandaard = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUitgebreideEditor = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnLayoutAanpassen, Me.btnLayoutLaden, Me.btnLayoutStandaard, Me.btnUitgebreideEditor})
        Me.RibbonControl1.MaxItemId = 16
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
        'btnLayoutAanpassen
        '
        Me.btnLayoutAanpassen.Caption = "Layout aanpassen"
        Me.btnLayoutAanpassen.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnLayoutAanpassen.Id = 12
        Me.btnLayoutAanpassen.ImageOptions.Image = My.Resources.Resources.document_edit1
        Me.btnLayoutAanpassen.ImageOptions.LargeImage = My.Resources.Resources.document_edit2
        Me.btnLayoutAanpassen.ImageOptions.SvgImage = My.Resources.svgImages.edit
        Me.btnLayoutAanpassen.Name = "btnLayoutAanpassen"
        '
        'btnLayoutLaden
        '
        Me.btnLayoutLaden.Caption = "Layout laden"
        Me.btnLayoutLaden.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnLayoutLaden.Id = 13
        Me.btnLayoutLaden.ImageOptions.Image = My.Resources.Resources.folder_document
        Me.btnLayoutLaden.ImageOptions.LargeImage = My.Resources.Resources.folder_document1
        Me.btnLayoutLaden.ImageOptions.SvgImage = My.Resources.svgImages.folder_document
        Me.btnLayoutLaden.Name = "btnLayoutLaden"
        '
        'btnLayoutStandaard
        '
        Me.btnLayoutStandaard.Caption = "Layout standaard"
        Me.btnLayoutStandaard.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnLayoutStandaard.Id = 14
        Me.btnLayoutStandaard.ImageOptions.Image = My.Resources.Resources.document_refresh1
        Me.btnLayoutStandaard.ImageOptions.LargeImage = My.Resources.Resources.document_refresh
        Me.btnLayoutStandaard.ImageOptions.SvgImage = My.Resources.svgImages.selection_refresh
        Me.btnLayoutStandaard.Name = "btnLayoutStandaard"
        '
        'btnUitgebreideEditor
        '
        Me.btnUitgebreideEditor.Caption = "Uitgebreide editor"
        Me.btnUitgebreideEditor.CategoryGuid = New System.Guid("6ffddb2b-9015-4d97-a4c1-91613e0ef537")
        Me.btnUitgebreideEditor.Id = 15
        Me.btnUitgebreideEditor.ImageOptions.Image = My.Resources.Resources.text_rich_colored1
        Me.btnUitgebreideEditor.ImageOptions.LargeImage = My.Resources.Resources.text_rich_colored
        Me.btnUitgebreideEditor.ImageOptions.SvgImage = My.Resources.svgImages.document_orientation_portrait
        Me.btnUitgebreideEditor.Name = "btnUitgebreideEditor"
        '
        'frmReserveringLayout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(873, 592)
        Me.Controls.Add(Me.PanelControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReserveringLayout"
        Me.Controls.SetChildIndex(Me.RibbonControl1, 0)
        Me.Controls.SetChildIndex(Me.PanelControl1, 0)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnLayoutAanpassen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLayoutLaden As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLayoutStandaard As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUitgebreideEditor As DevExpress.XtraBars.BarButtonItem
End Class
