<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BijlagenControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            components = Nothing
        End If

        RemoveHandler GridControl1.EmbeddedNavigator.ButtonClick, AddressOf Me.GridControl1_EmbeddedNavigator_ButtonClick

        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.BijlageBindingSource = New System.Windows.Forms.BindingSource()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBusinessType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBusinessId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNaam = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBestand = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ToevoegenButton = New DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BijlageBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.BijlageBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.GridControl1.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControl1.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControl1.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(746, 217)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'BijlageBindingSource
        '
        Me.BijlageBindingSource.DataSource = GetType(Garrofen.Data.Models.Bijlage)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colID, Me.colBusinessType, Me.colBusinessId, Me.colNaam, Me.colDatum, Me.colBestand})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colID
        '
        Me.colID.FieldName = "ID"
        Me.colID.Name = "colID"
        Me.colID.OptionsColumn.AllowEdit = False
        Me.colID.OptionsColumn.ReadOnly = True
        '
        'colBusinessType
        '
        Me.colBusinessType.FieldName = "BusinessType"
        Me.colBusinessType.Name = "colBusinessType"
        '
        'colBusinessId
        '
        Me.colBusinessId.FieldName = "BusinessId"
        Me.colBusinessId.Name = "colBusinessId"
        '
        'colNaam
        '
        Me.colNaam.FieldName = "Naam"
        Me.colNaam.Name = "colNaam"
        Me.colNaam.OptionsColumn.AllowEdit = False
        Me.colNaam.OptionsColumn.ReadOnly = True
        Me.colNaam.Visible = True
        Me.colNaam.VisibleIndex = 0
        Me.colNaam.Width = 230
        '
        'colDatum
        '
        Me.colDatum.FieldName = "Datum"
        Me.colDatum.Name = "colDatum"
        Me.colDatum.OptionsColumn.AllowEdit = False
        Me.colDatum.OptionsColumn.ReadOnly = True
        Me.colDatum.Visible = True
        Me.colDatum.VisibleIndex = 1
        '
        'colBestand
        '
        Me.colBestand.FieldName = "Bestand"
        Me.colBestand.Name = "colBestand"
        '
        'ToevoegenButton
        '
        Me.ToevoegenButton.AllowDrop = True
        Me.ToevoegenButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToevoegenButton.Location = New System.Drawing.Point(746, 0)
        Me.ToevoegenButton.Name = "ToevoegenButton"
        Me.ToevoegenButton.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.ToevoegenButton.Size = New System.Drawing.Size(196, 217)
        Me.ToevoegenButton.TabIndex = 1
        Me.ToevoegenButton.Text = "WindowsUIButtonPanel1"
        '
        'BijlagenControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.ToevoegenButton)
        Me.Name = "BijlagenControl"
        Me.Size = New System.Drawing.Size(942, 217)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BijlageBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents BijlageBindingSource As BindingSource
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBusinessType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBusinessId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNaam As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDatum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colBestand As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ToevoegenButton As DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel
End Class
