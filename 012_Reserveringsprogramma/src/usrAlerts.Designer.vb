<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrAlerts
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrAlerts))
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.Bericht = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ImageCollection1 = New DevExpress.Utils.DPIAwareImageCollection(Me.components)
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeList1
        '
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.Bericht})
        Me.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList1.FixedLineWidth = 1
        Me.TreeList1.HorzScrollStep = 4
        Me.TreeList1.Location = New System.Drawing.Point(0, 0)
        Me.TreeList1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TreeList1.MinWidth = 24
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsBehavior.Editable = False
        Me.TreeList1.OptionsBehavior.PopulateServiceColumns = True
        Me.TreeList1.OptionsBehavior.ResizeNodes = False
        Me.TreeList1.OptionsMenu.EnableColumnMenu = False
        Me.TreeList1.OptionsMenu.EnableFooterMenu = False
        Me.TreeList1.OptionsView.AutoWidth = False
        Me.TreeList1.OptionsView.ShowHorzLines = False
        Me.TreeList1.OptionsView.ShowRoot = False
        Me.TreeList1.SelectImageList = Me.ImageCollection1
        Me.TreeList1.Size = New System.Drawing.Size(664, 666)
        Me.TreeList1.TabIndex = 0
        '
        'Bericht
        '
        Me.Bericht.Caption = "Bericht"
        Me.Bericht.FieldName = "Bericht"
        Me.Bericht.MinWidth = 750
        Me.Bericht.Name = "Bericht"
        Me.Bericht.Visible = True
        Me.Bericht.VisibleIndex = 0
        Me.Bericht.Width = 774
        '
        'ImageCollection1
        '
        Me.ImageCollection1.Images.AddRange(New DevExpress.Utils.DefaultImage() {New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("error_svg3.svg"))})
        Me.ImageCollection1.Owner = Me
        Me.ImageCollection1.Stream = CType(resources.GetObject("ImageCollection1.Stream"), DevExpress.Utils.DPIAwareImageCollectionStreamer)
        '
        'usrAlerts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.TreeList1)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "usrAlerts"
        Me.Size = New System.Drawing.Size(664, 666)
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents ImageCollection1 As DevExpress.Utils.DPIAwareImageCollection
    Friend WithEvents Bericht As DevExpress.XtraTreeList.Columns.TreeListColumn
End Class
