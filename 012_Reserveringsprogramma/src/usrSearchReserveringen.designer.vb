<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class usrSearchReserveringen
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        gridViewReserveringen.SaveLayoutToRegistry("Software\Garrofen\Reserveringen\\20230927001")
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            If (_rtfserver IsNot Nothing) Then _rtfserver.Dispose()
            If _controller IsNot Nothing Then _controller.Dispose()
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrSearchReserveringen))
        Me.gridReserveringen = New DevExpress.XtraGrid.GridControl()
        Me.gridViewReserveringen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.btnAankomsten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVertrekken = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAanwezig = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAlles = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.cmbLayout = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.btnOpslaan = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnMemoInladen = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.gridReserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridViewReserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLayout, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.gridReserveringen.Location = New System.Drawing.Point(0, 24)
        Me.gridReserveringen.MainView = Me.gridViewReserveringen
        Me.gridReserveringen.Name = "gridReserveringen"
        Me.gridReserveringen.ShowOnlyPredefinedDetails = True
        Me.gridReserveringen.Size = New System.Drawing.Size(920, 562)
        Me.gridReserveringen.TabIndex = 0
        Me.gridReserveringen.UseEmbeddedNavigator = True
        Me.gridReserveringen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridViewReserveringen})
        '
        'gridViewReserveringen
        '
        Me.gridViewReserveringen.DetailHeight = 239
        Me.gridViewReserveringen.FixedLineWidth = 1
        Me.gridViewReserveringen.GridControl = Me.gridReserveringen
        Me.gridViewReserveringen.Name = "gridViewReserveringen"
        Me.gridViewReserveringen.OptionsBehavior.AllowIncrementalSearch = True
        Me.gridViewReserveringen.OptionsBehavior.AutoExpandAllGroups = True
        Me.gridViewReserveringen.OptionsBehavior.Editable = False
        Me.gridViewReserveringen.OptionsBehavior.ReadOnly = True
        Me.gridViewReserveringen.OptionsDetail.AllowZoomDetail = False
        Me.gridViewReserveringen.OptionsDetail.EnableMasterViewMode = False
        Me.gridViewReserveringen.OptionsDetail.ShowDetailTabs = False
        Me.gridViewReserveringen.OptionsDetail.SmartDetailExpand = False
        Me.gridViewReserveringen.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText
        Me.gridViewReserveringen.OptionsFilter.UseNewCustomFilterDialog = True
        Me.gridViewReserveringen.OptionsFind.AlwaysVisible = True
        Me.gridViewReserveringen.OptionsFind.ShowCloseButton = False
        Me.gridViewReserveringen.OptionsLayout.LayoutVersion = "20230820001"
        Me.gridViewReserveringen.OptionsMenu.ShowAddNewSummaryItem = DevExpress.Utils.DefaultBoolean.[True]
        Me.gridViewReserveringen.OptionsMenu.ShowConditionalFormattingItem = True
        Me.gridViewReserveringen.OptionsMenu.ShowGroupSummaryEditorItem = True
        Me.gridViewReserveringen.OptionsSelection.MultiSelect = True
        Me.gridViewReserveringen.OptionsView.ColumnAutoWidth = False
        Me.gridViewReserveringen.OptionsView.ShowDetailButtons = False
        Me.gridViewReserveringen.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.ShowAlways
        Me.gridViewReserveringen.OptionsView.ShowGroupedColumns = True
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnAankomsten, Me.btnVertrekken, Me.btnAanwezig, Me.btnAlles, Me.BarEditItem1, Me.btnOpslaan, Me.btnVerwijderen, Me.btnMemoInladen, Me.BarButtonItem1})
        Me.BarManager1.MaxItemId = 9
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.cmbLayout})
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAankomsten, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnVertrekken, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAanwezig, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAlles, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.BarEditItem1, "", True, True, True, 124), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnOpslaan, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnVerwijderen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.BarButtonItem1, False), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnMemoInladen, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'btnAankomsten
        '
        Me.btnAankomsten.Caption = "&Aankomsten"
        Me.btnAankomsten.Id = 0
        Me.btnAankomsten.ImageOptions.Image = My.Resources.Resources.arrow_left_green
        Me.btnAankomsten.ImageOptions.SvgImage = My.Resources.svgImages.arrow_left_green
        Me.btnAankomsten.Name = "btnAankomsten"
        '
        'btnVertrekken
        '
        Me.btnVertrekken.Caption = "&Vertrekken"
        Me.btnVertrekken.Id = 1
        Me.btnVertrekken.ImageOptions.Image = My.Resources.Resources.arrow_right_blue
        Me.btnVertrekken.ImageOptions.SvgImage = My.Resources.svgImages.arrow_right_svg
        Me.btnVertrekken.Name = "btnVertrekken"
        '
        'btnAanwezig
        '
        Me.btnAanwezig.Caption = "&Aanwezig"
        Me.btnAanwezig.Id = 2
        Me.btnAanwezig.ImageOptions.Image = My.Resources.Resources.arrow_down_green
        Me.btnAanwezig.ImageOptions.SvgImage = My.Resources.svgImages.arrow_down_green
        Me.btnAanwezig.Name = "btnAanwezig"
        '
        'btnAlles
        '
        Me.btnAlles.Caption = "Alles"
        Me.btnAlles.Id = 3
        Me.btnAlles.ImageOptions.Image = My.Resources.Resources.refresh
        Me.btnAlles.ImageOptions.SvgImage = My.Resources.svgImages.refresh
        Me.btnAlles.Name = "btnAlles"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "Filter"
        Me.BarEditItem1.Edit = Me.cmbLayout
        Me.BarEditItem1.Id = 4
        Me.BarEditItem1.Name = "BarEditItem1"
        Me.BarEditItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'cmbLayout
        '
        Me.cmbLayout.AutoHeight = False
        Me.cmbLayout.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbLayout.Name = "cmbLayout"
        '
        'btnOpslaan
        '
        Me.btnOpslaan.Caption = "&Opslaan"
        Me.btnOpslaan.Id = 5
        Me.btnOpslaan.ImageOptions.Image = CType(resources.GetObject("btnOpslaan.ImageOptions.Image"), System.Drawing.Image)
        Me.btnOpslaan.ImageOptions.LargeImage = CType(resources.GetObject("btnOpslaan.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnOpslaan.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disk
        Me.btnOpslaan.Name = "btnOpslaan"
        '
        'btnVerwijderen
        '
        Me.btnVerwijderen.Caption = "&Verwijderen"
        Me.btnVerwijderen.Id = 6
        Me.btnVerwijderen.ImageOptions.Image = CType(resources.GetObject("btnVerwijderen.ImageOptions.Image"), System.Drawing.Image)
        Me.btnVerwijderen.ImageOptions.LargeImage = CType(resources.GetObject("btnVerwijderen.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.btnVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete
        Me.btnVerwijderen.Name = "btnVerwijderen"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Favoriet"
        Me.BarButtonItem1.Id = 8
        Me.BarButtonItem1.ImageOptions.SvgImage = My.Resources.svgImages.heart
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'btnMemoInladen
        '
        Me.btnMemoInladen.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.btnMemoInladen.Caption = "Memo inladen"
        Me.btnMemoInladen.Id = 7
        Me.btnMemoInladen.ImageOptions.Image = My.Resources.Resources.text_rich_colored1
        Me.btnMemoInladen.ImageOptions.SvgImage = My.Resources.svgImages.text_binary
        Me.btnMemoInladen.Name = "btnMemoInladen"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(920, 24)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 586)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(920, 20)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 24)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 562)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(920, 24)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 562)
        '
        'usrSearchReserveringen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gridReserveringen)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "usrSearchReserveringen"
        Me.Size = New System.Drawing.Size(920, 606)
        CType(Me.gridReserveringen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridViewReserveringen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gridReserveringen As DevExpress.XtraGrid.GridControl
    Friend WithEvents gridViewReserveringen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents btnAankomsten As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVertrekken As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAanwezig As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnAlles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents cmbLayout As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents btnOpslaan As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVerwijderen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnMemoInladen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
End Class
