<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArrangement
    Inherits Reserveringsprogramma.BaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents frmAccommodatie_Fill_Panel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnNieuweOrder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso varControl IsNot Nothing Then
                varControl.Dispose()
                varControl = Nothing
            End If

            frmAccommodatie_Fill_Panel.Controls.Clear()

            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If

            If disposing AndAlso varController IsNot Nothing Then
                varController.RemoveObserver(Me)
                varController.Dispose()
                varController = Nothing
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try

    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArrangement))
        Me.frmAccommodatie_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.btnNieuweOrder = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.frmAccommodatie_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnNieuweOrder})
        Me.RibbonControl1.MaxItemId = 8
        Me.RibbonControl1.SearchEditItem.EditWidth = 150
        Me.RibbonControl1.SearchEditItem.Id = -5000
        Me.RibbonControl1.SearchEditItem.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl1.Size = New System.Drawing.Size(892, 143)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        '
        'frmAccommodatie_Fill_Panel
        '
        Me.frmAccommodatie_Fill_Panel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.frmAccommodatie_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmAccommodatie_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmAccommodatie_Fill_Panel.Location = New System.Drawing.Point(0, 143)
        Me.frmAccommodatie_Fill_Panel.Name = "frmAccommodatie_Fill_Panel"
        Me.frmAccommodatie_Fill_Panel.Size = New System.Drawing.Size(892, 495)
        Me.frmAccommodatie_Fill_Panel.TabIndex = 0
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnNieuweOrder)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.ShowCaptionButton = False
        Me.RibbonPageGroup1.Text = "Acties"
        '
        'btnNieuweOrder
        '
        Me.btnNieuweOrder.Caption = "Nieuwe onderhoudsorder"
        Me.btnNieuweOrder.Id = 7
        Me.btnNieuweOrder.ImageOptions.Image = My.Resources.Resources.document_new1
        Me.btnNieuweOrder.Name = "btnNieuweOrder"
        Me.btnNieuweOrder.RibbonStyle = (DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText)
        '
        'frmArrangement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 669)
        Me.Controls.Add(Me.frmAccommodatie_Fill_Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmArrangement"
        Me.Text = "Arrangement"
        Me.Controls.SetChildIndex(Me.RibbonControl1, 0)
        Me.Controls.SetChildIndex(Me.frmAccommodatie_Fill_Panel, 0)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.frmAccommodatie_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
