<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChannelLog
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.RecyleBinItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colSource = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colInternalReservationId = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReceivedAt = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCreationDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStart = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEnd = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colReservering = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RecyleBinItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.RecyleBinItemBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(836, 596)
        Me.GridControl1.TabIndex = 2
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'RecyleBinItemBindingSource
        '
        Me.RecyleBinItemBindingSource.DataSource = GetType(Garrofen.Data.Models.ChannelReservationLog)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colSource, Me.colInternalReservationId, Me.colReceivedAt, Me.colCreationDate, Me.colStart, Me.colEnd, Me.colReservering, Me.colStatus})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AutoExpandAllGroups = True
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsFind.AlwaysVisible = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowGroupedColumns = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colSource
        '
        Me.colSource.Caption = "Channel"
        Me.colSource.FieldName = "Source"
        Me.colSource.Name = "colSource"
        Me.colSource.Visible = True
        Me.colSource.VisibleIndex = 0
        '
        'colInternalReservationId
        '
        Me.colInternalReservationId.Caption = "Internal ID"
        Me.colInternalReservationId.FieldName = "InternalReservationId"
        Me.colInternalReservationId.Name = "colInternalReservationId"
        '
        'colReceivedAt
        '
        Me.colReceivedAt.Caption = "Received on (UTC)"
        Me.colReceivedAt.DisplayFormat.FormatString = "g"
        Me.colReceivedAt.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colReceivedAt.FieldName = "ReceivedAt"
        Me.colReceivedAt.Name = "colReceivedAt"
        Me.colReceivedAt.Visible = True
        Me.colReceivedAt.VisibleIndex = 1
        Me.colReceivedAt.Width = 98
        '
        'colCreationDate
        '
        Me.colCreationDate.Caption = "Booked on (UTC)"
        Me.colCreationDate.DisplayFormat.FormatString = "g"
        Me.colCreationDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colCreationDate.FieldName = "CreationDate"
        Me.colCreationDate.Name = "colCreationDate"
        Me.colCreationDate.Visible = True
        Me.colCreationDate.VisibleIndex = 2
        '
        'colStart
        '
        Me.colStart.Caption = "Arrival"
        Me.colStart.DisplayFormat.FormatString = "d"
        Me.colStart.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colStart.FieldName = "Start"
        Me.colStart.Name = "colStart"
        Me.colStart.Visible = True
        Me.colStart.VisibleIndex = 3
        '
        'colEnd
        '
        Me.colEnd.Caption = "Departure"
        Me.colEnd.DisplayFormat.FormatString = "d"
        Me.colEnd.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colEnd.FieldName = "End"
        Me.colEnd.Name = "colEnd"
        Me.colEnd.Visible = True
        Me.colEnd.VisibleIndex = 4
        '
        'colReservering
        '
        Me.colReservering.FieldName = "Reservering"
        Me.colReservering.Name = "colReservering"
        '
        'colStatus
        '
        Me.colStatus.FieldName = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 5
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
        'frmChannelLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControl1)
        Me.Name = "frmChannelLog"
        Me.Size = New System.Drawing.Size(836, 596)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecyleBinItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RecyleBinItemBindingSource As BindingSource
    Friend WithEvents colSource As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colInternalReservationId As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colReceivedAt As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCreationDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStart As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEnd As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colReservering As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colStatus As DevExpress.XtraGrid.Columns.GridColumn
End Class
