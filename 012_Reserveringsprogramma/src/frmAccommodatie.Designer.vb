<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccommodatie
    Inherits BaseForm

    ' custom dispose code for this class
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            frmAccommodatie_Fill_Panel.Controls.Clear()
            Controllers.ReserveringLijstController.InstanceGet().RemoveObserver(Me)
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If

            ' If this the controller and usercontrol are not disposed the classes stay in memory
            If disposing AndAlso (varController IsNot Nothing) Then
                varController.RemoveObserver(Me)
                varController.Dispose()
                varController = Nothing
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

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccommodatie))
        Me.frmAccommodatie_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.frmAccommodatie_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        CType(Me.RibbonControl1.ExpandCollapseItem, DevExpress.XtraBars.BarItem).Id = 0
        CType(Me.RibbonControl1.SearchEditItem, DevExpress.XtraBars.BarEditItem).EditWidth = 150
        CType(Me.RibbonControl1.SearchEditItem, DevExpress.XtraBars.BarItem).Id = -5000
        CType(Me.RibbonControl1.SearchEditItem, DevExpress.XtraBars.BarItem).ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.RibbonControl1.Size = New System.Drawing.Size(892, 143)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        '
        'frmAccommodatie_Fill_Panel
        '
        Me.frmAccommodatie_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmAccommodatie_Fill_Panel.Location = New System.Drawing.Point(0, 143)
        Me.frmAccommodatie_Fill_Panel.Name = "frmAccommodatie_Fill_Panel"
        Me.frmAccommodatie_Fill_Panel.Size = New System.Drawing.Size(892, 495)
        Me.frmAccommodatie_Fill_Panel.TabIndex = 0
        '
        'frmAccommodatie
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(892, 669)
        Me.Controls.Add(Me.frmAccommodatie_Fill_Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAccommodatie"
        Me.Text = "frmAccommodatie"
        Me.Controls.SetChildIndex(Me.RibbonControl1, 0)
        Me.Controls.SetChildIndex(Me.frmAccommodatie_Fill_Panel, 0)
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.frmAccommodatie_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents frmAccommodatie_Fill_Panel As DevExpress.XtraEditors.PanelControl
End Class
