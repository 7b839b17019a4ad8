<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrSearchKlanten
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            _GarrofenServerModeSource.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Vereist door de Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OPMERKING: de volgende procedure is vereist voor de Windows Form Designer
    'Kan worden gewijzigd met de Windows Form Designer.  
    'Wijzig deze niet in de code-editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gridReserveringen = New DevExpress.XtraGrid.GridControl()
        Me.gridViewReserveringen = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.gridReserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridViewReserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridReserveringen
        '
        Me.gridReserveringen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridReserveringen.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.gridReserveringen.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gridReserveringen.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gridReserveringen.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.gridReserveringen.EmbeddedNavigator.Buttons.Remove.Visible = False
        Me.gridReserveringen.Location = New System.Drawing.Point(0, 0)
        Me.gridReserveringen.MainView = Me.gridViewReserveringen
        Me.gridReserveringen.Name = "gridReserveringen"
        Me.gridReserveringen.ShowOnlyPredefinedDetails = True
        Me.gridReserveringen.Size = New System.Drawing.Size(795, 542)
        Me.gridReserveringen.TabIndex = 0
        Me.gridReserveringen.UseEmbeddedNavigator = True
        Me.gridReserveringen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridViewReserveringen})
        '
        'gridViewReserveringen
        '
        Me.gridViewReserveringen.GridControl = Me.gridReserveringen
        Me.gridViewReserveringen.Name = "gridViewReserveringen"
        Me.gridViewReserveringen.OptionsBehavior.AllowIncrementalSearch = True
        Me.gridViewReserveringen.OptionsBehavior.AutoExpandAllGroups = True
        Me.gridViewReserveringen.OptionsBehavior.Editable = False
        Me.gridViewReserveringen.OptionsBehavior.ReadOnly = True
        Me.gridViewReserveringen.OptionsCustomization.AllowFilter = False
        Me.gridViewReserveringen.OptionsDetail.AllowZoomDetail = False
        Me.gridViewReserveringen.OptionsDetail.EnableMasterViewMode = False
        Me.gridViewReserveringen.OptionsDetail.ShowDetailTabs = False
        Me.gridViewReserveringen.OptionsDetail.SmartDetailExpand = False
        Me.gridViewReserveringen.OptionsFind.AlwaysVisible = True
        Me.gridViewReserveringen.OptionsFind.ShowCloseButton = False
        Me.gridViewReserveringen.OptionsView.ColumnAutoWidth = False
        Me.gridViewReserveringen.OptionsView.ShowDetailButtons = False
        Me.gridViewReserveringen.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        '
        'usrSearchKlanten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gridReserveringen)
        Me.Name = "usrSearchKlanten"
        Me.Size = New System.Drawing.Size(795, 542)
        CType(Me.gridReserveringen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridViewReserveringen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gridReserveringen As Global.DevExpress.XtraGrid.GridControl
    Friend WithEvents gridViewReserveringen As Global.DevExpress.XtraGrid.Views.Grid.GridView
End Class
