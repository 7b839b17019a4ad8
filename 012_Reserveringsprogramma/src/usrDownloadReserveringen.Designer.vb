<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrDownloadReserveringen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrDownloadReserveringen))
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.Contactpersoon = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Aankomst = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Vertrek = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Accommodatie = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ImageCollection1 = New DevExpress.Utils.DPIAwareImageCollection(Me.components)
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeList1
        '
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.Contactpersoon, Me.Aankomst, Me.Vertrek, Me.Accommodatie})
        Me.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList1.FixedLineWidth = 1
        Me.TreeList1.Location = New System.Drawing.Point(0, 0)
        Me.TreeList1.MinWidth = 16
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
        Me.TreeList1.Size = New System.Drawing.Size(443, 456)
        Me.TreeList1.TabIndex = 0
        Me.TreeList1.TreeLevelWidth = 12
        '
        'Contactpersoon
        '
        Me.Contactpersoon.Caption = "Contactpersoon"
        Me.Contactpersoon.FieldName = "Contactpersoon"
        Me.Contactpersoon.MinWidth = 16
        Me.Contactpersoon.Name = "Contactpersoon"
        Me.Contactpersoon.Visible = True
        Me.Contactpersoon.VisibleIndex = 0
        Me.Contactpersoon.Width = 118
        '
        'Aankomst
        '
        Me.Aankomst.Caption = "Aankomst"
        Me.Aankomst.FieldName = "Aankomstdatum"
        Me.Aankomst.MinWidth = 16
        Me.Aankomst.Name = "Aankomst"
        Me.Aankomst.Visible = True
        Me.Aankomst.VisibleIndex = 1
        Me.Aankomst.Width = 66
        '
        'Vertrek
        '
        Me.Vertrek.Caption = "Vertrek"
        Me.Vertrek.FieldName = "Vertrekdatum"
        Me.Vertrek.MinWidth = 16
        Me.Vertrek.Name = "Vertrek"
        Me.Vertrek.Visible = True
        Me.Vertrek.VisibleIndex = 2
        Me.Vertrek.Width = 69
        '
        'Accommodatie
        '
        Me.Accommodatie.Caption = "Accommodatie"
        Me.Accommodatie.FieldName = "Accommodaties"
        Me.Accommodatie.MinWidth = 16
        Me.Accommodatie.Name = "Accommodatie"
        Me.Accommodatie.Visible = True
        Me.Accommodatie.VisibleIndex = 3
        Me.Accommodatie.Width = 51
        '
        'ImageCollection1
        '
        Me.ImageCollection1.Images.AddRange(New DevExpress.Utils.DefaultImage() {New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("document_text.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("document_text.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("document_text.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("sign_warning.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("sign_warning.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("sign_warning.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("error.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("error.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("error.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("checkbox2_16x16.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("checkbox2_32x32.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("close_16x16.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("close_32x32.png"), 192)})})
        Me.ImageCollection1.Owner = Me
        Me.ImageCollection1.Stream = CType(resources.GetObject("ImageCollection1.Stream"), DevExpress.Utils.DPIAwareImageCollectionStreamer)
        '
        'usrDownloadReserveringen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeList1)
        Me.Name = "usrDownloadReserveringen"
        Me.Size = New System.Drawing.Size(443, 456)
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents Contactpersoon As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Aankomst As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Vertrek As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Accommodatie As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ImageCollection1 As DevExpress.Utils.DPIAwareImageCollection
End Class
