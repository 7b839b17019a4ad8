<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudit
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAudit))
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.RecyleBinItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colObjectID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colObjectType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colActie = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInfo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DateEdit1 = New DevExpress.XtraEditors.DateEdit()
        Me.DateEdit2 = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbObjectType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.DateEdit4 = New DevExpress.XtraEditors.TextEdit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecyleBinItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbObjectType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(874, 690)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(87, 28)
        Me.SimpleButton1.TabIndex = 0
        Me.SimpleButton1.Text = "&Ok"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.DataSource = Me.RecyleBinItemBindingSource
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GridControl1.Location = New System.Drawing.Point(14, 68)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(947, 615)
        Me.GridControl1.TabIndex = 2
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'RecyleBinItemBindingSource
        '
        Me.RecyleBinItemBindingSource.DataSource = GetType(Garrofen.Data.Models.Audit)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colObjectID, Me.colDatum, Me.colObjectType, Me.colActie, Me.colInfo, Me.GridColumn5})
        Me.GridView1.DetailHeight = 431
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsFind.AlwaysVisible = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colObjectID
        '
        Me.colObjectID.FieldName = "ObjectID"
        Me.colObjectID.MinWidth = 23
        Me.colObjectID.Name = "colObjectID"
        Me.colObjectID.Visible = True
        Me.colObjectID.VisibleIndex = 4
        Me.colObjectID.Width = 87
        '
        'colDatum
        '
        Me.colDatum.DisplayFormat.FormatString = "f"
        Me.colDatum.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colDatum.FieldName = "Datum"
        Me.colDatum.MinWidth = 23
        Me.colDatum.Name = "colDatum"
        Me.colDatum.Visible = True
        Me.colDatum.VisibleIndex = 2
        Me.colDatum.Width = 87
        '
        'colObjectType
        '
        Me.colObjectType.FieldName = "ObjectType"
        Me.colObjectType.MinWidth = 23
        Me.colObjectType.Name = "colObjectType"
        Me.colObjectType.Visible = True
        Me.colObjectType.VisibleIndex = 0
        Me.colObjectType.Width = 87
        '
        'colActie
        '
        Me.colActie.FieldName = "Actie"
        Me.colActie.MinWidth = 23
        Me.colActie.Name = "colActie"
        Me.colActie.Visible = True
        Me.colActie.VisibleIndex = 1
        Me.colActie.Width = 87
        '
        'colInfo
        '
        Me.colInfo.FieldName = "Info"
        Me.colInfo.MinWidth = 23
        Me.colInfo.Name = "colInfo"
        Me.colInfo.Visible = True
        Me.colInfo.VisibleIndex = 3
        Me.colInfo.Width = 87
        '
        'GridColumn5
        '
        Me.GridColumn5.Caption = "Gebruiker"
        Me.GridColumn5.FieldName = "Gebruiker1.Naam"
        Me.GridColumn5.MinWidth = 23
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 5
        Me.GridColumn5.Width = 87
        '
        'GridColumn1
        '
        Me.GridColumn1.Name = "GridColumn1"
        '
        'GridColumn2
        '
        Me.GridColumn2.Name = "GridColumn2"
        '
        'GridColumn3
        '
        Me.GridColumn3.Name = "GridColumn3"
        '
        'GridColumn4
        '
        Me.GridColumn4.Name = "GridColumn4"
        '
        'DateEdit1
        '
        Me.DateEdit1.EditValue = Nothing
        Me.DateEdit1.Location = New System.Drawing.Point(93, 16)
        Me.DateEdit1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateEdit1.Name = "DateEdit1"
        Me.DateEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.DateEdit1.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.DateEdit1.Size = New System.Drawing.Size(117, 22)
        Me.DateEdit1.TabIndex = 3
        '
        'DateEdit2
        '
        Me.DateEdit2.EditValue = Nothing
        Me.DateEdit2.Location = New System.Drawing.Point(289, 15)
        Me.DateEdit2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateEdit2.Name = "DateEdit2"
        Me.DateEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.DateEdit2.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.DateEdit2.Size = New System.Drawing.Size(117, 22)
        Me.DateEdit2.TabIndex = 4
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(52, 20)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(34, 16)
        Me.LabelControl1.TabIndex = 5
        Me.LabelControl1.Text = "Vanaf"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(221, 20)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(63, 16)
        Me.LabelControl2.TabIndex = 6
        Me.LabelControl2.Text = "Tot en met"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Location = New System.Drawing.Point(818, 13)
        Me.SimpleButton3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(87, 28)
        Me.SimpleButton3.TabIndex = 7
        Me.SimpleButton3.Text = "Vullen"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(423, 19)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(28, 16)
        Me.LabelControl3.TabIndex = 9
        Me.LabelControl3.Text = "Type"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(627, 20)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(12, 16)
        Me.LabelControl4.TabIndex = 11
        Me.LabelControl4.Text = "ID"
        '
        'cmbObjectType
        '
        Me.cmbObjectType.Location = New System.Drawing.Point(468, 16)
        Me.cmbObjectType.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmbObjectType.Name = "cmbObjectType"
        Me.cmbObjectType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbObjectType.Properties.DisplayFormat.FormatString = "d"
        Me.cmbObjectType.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cmbObjectType.Properties.EditFormat.FormatString = "d"
        Me.cmbObjectType.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cmbObjectType.Size = New System.Drawing.Size(117, 22)
        Me.cmbObjectType.TabIndex = 8
        '
        'DateEdit4
        '
        Me.DateEdit4.EditValue = ""
        Me.DateEdit4.Location = New System.Drawing.Point(645, 17)
        Me.DateEdit4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DateEdit4.Name = "DateEdit4"
        Me.DateEdit4.Size = New System.Drawing.Size(117, 22)
        Me.DateEdit4.TabIndex = 10
        '
        'frmAudit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 734)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.SimpleButton3)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.DateEdit2)
        Me.Controls.Add(Me.DateEdit1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.cmbObjectType)
        Me.Controls.Add(Me.DateEdit4)
        Me.IconOptions.Icon = CType(resources.GetObject("frmAudit.IconOptions.Icon"), System.Drawing.Icon)
        Me.IconOptions.SvgImage = My.Resources.svgImages.log
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmAudit"
        Me.Text = "Audit"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecyleBinItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbObjectType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RecyleBinItemBindingSource As BindingSource
    Friend WithEvents colDatum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colObjectType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colActie As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInfo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DateEdit1 As DevExpress.XtraEditors.DateEdit
    Friend WithEvents DateEdit2 As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents colObjectID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbObjectType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents DateEdit4 As DevExpress.XtraEditors.TextEdit
End Class
