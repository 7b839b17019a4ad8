<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReview
    Inherits Reserveringsprogramma.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            frmAccommodatie_Fill_Panel.Controls.Clear()
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing AndAlso _controller IsNot Nothing Then
                _controller.RemoveObserver(Me)
                _controller.Dispose()
                _controller = Nothing
            End If

            If disposing AndAlso (varControl IsNot Nothing) Then
                varControl.Dispose()
                varControl = Nothing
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
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReview))
        Me.frmAccommodatie_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.frmAccommodatie_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        CType(Me.RibbonControl1.SearchEditItem, DevExpress.XtraBars.BarEditItem).Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
        CType(Me.RibbonControl1.SearchEditItem, DevExpress.XtraBars.BarEditItem).EditWidth = 150
        CType(Me.RibbonControl1.SearchEditItem, DevExpress.XtraBars.BarItem).Id = -5000
        CType(Me.RibbonControl1.SearchEditItem, DevExpress.XtraBars.BarItem).ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl1.SearchEditItem.UseEditorPadding = False
        Me.RibbonControl1.Size = New System.Drawing.Size(892, 162)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        '
        'frmAccommodatie_Fill_Panel
        '
        Me.frmAccommodatie_Fill_Panel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.frmAccommodatie_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmAccommodatie_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmAccommodatie_Fill_Panel.Location = New System.Drawing.Point(0, 162)
        Me.frmAccommodatie_Fill_Panel.Name = "frmAccommodatie_Fill_Panel"
        Me.frmAccommodatie_Fill_Panel.Size = New System.Drawing.Size(892, 481)
        Me.frmAccommodatie_Fill_Panel.TabIndex = 0
        '
        'frmReview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 669)
        Me.Controls.Add(Me.frmAccommodatie_Fill_Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmReview"
        Me.Text = "Review"
        Me.Controls.SetChildIndex(Me.RibbonControl1, 0)
        Me.Controls.SetChildIndex(Me.frmAccommodatie_Fill_Panel, 0)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.frmAccommodatie_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents frmAccommodatie_Fill_Panel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnVraagToevoegen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVraagVerwijderen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents grpQuestions As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnVraagWijzigen As DevExpress.XtraBars.BarButtonItem
End Class
