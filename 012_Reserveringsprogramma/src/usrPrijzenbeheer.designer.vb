Partial Class usrPrijzenbeheer
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrPrijzenbeheer))
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.btnVorig = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVolgend = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.BarEditItem3 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.btnVerversen = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.btnPrijzenAanpassen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnChannelCorrecties = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.btnAllesDichtklappen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAllesOpenklappen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPrijzenCheck = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAccommodatieTonen = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.chkPrijzenDirectBijwerkenChannels = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnIsExtraSmall = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.btnShowRateplans = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.btnIconenTonen = New DevExpress.XtraBars.BarToggleSwitchItem()
        Me.XtraScrollableControl1 = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraScrollableControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(847, 740)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ToolTipController = Me.ToolTipController1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.DetailHeight = 227
        Me.GridView1.FixedLineWidth = 1
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AutoSelectAllInEditor = False
        Me.GridView1.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Click
        Me.GridView1.OptionsCustomization.AllowColumnMoving = False
        Me.GridView1.OptionsCustomization.AllowColumnResizing = False
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsMenu.EnableColumnMenu = False
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnVolgend, Me.btnVorig, Me.btnVerversen, Me.BarEditItem1, Me.btnAllesDichtklappen, Me.btnAllesOpenklappen, Me.BarEditItem2, Me.chkPrijzenDirectBijwerkenChannels, Me.btnAccommodatieTonen, Me.btnPrijzenAanpassen, Me.BarSubItem1, Me.BarEditItem3, Me.btnIconenTonen, Me.btnIsExtraSmall, Me.btnShowRateplans, Me.btnChannelCorrecties, Me.btnPrijzenCheck})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 17
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemDateEdit1, Me.RepositoryItemComboBox1, Me.RepositoryItemSpinEdit1})
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnVorig), New DevExpress.XtraBars.LinkPersistInfo(Me.btnVolgend), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.BarEditItem1, "", False, True, True, 131), New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.btnVerversen), New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditItem2), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnPrijzenAanpassen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.btnChannelCorrecties), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'btnVorig
        '
        Me.btnVorig.Caption = "V&orige"
        Me.btnVorig.Id = 1
        Me.btnVorig.Name = "btnVorig"
        Me.btnVorig.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnVolgend
        '
        Me.btnVolgend.Caption = "&Volgende"
        Me.btnVolgend.Id = 0
        Me.btnVolgend.Name = "btnVolgend"
        Me.btnVolgend.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "BarEditItem1"
        Me.BarEditItem1.Edit = Me.RepositoryItemDateEdit1
        Me.BarEditItem1.Id = 3
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'BarEditItem3
        '
        Me.BarEditItem3.Caption = "BarEditItem3"
        Me.BarEditItem3.Edit = Me.RepositoryItemSpinEdit1
        Me.BarEditItem3.EditValue = "31"
        Me.BarEditItem3.Id = 11
        Me.BarEditItem3.Name = "BarEditItem3"
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSpinEdit1.MaxValue = New Decimal(New Integer() {92, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'btnVerversen
        '
        Me.btnVerversen.Caption = "Verver&sen / Vullen"
        Me.btnVerversen.Id = 2
        Me.btnVerversen.Name = "btnVerversen"
        Me.btnVerversen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarEditItem2
        '
        Me.BarEditItem2.Caption = "Prijs"
        Me.BarEditItem2.Edit = Me.RepositoryItemComboBox1
        Me.BarEditItem2.EditWidth = 200
        Me.BarEditItem2.Id = 6
        Me.BarEditItem2.Name = "BarEditItem2"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'btnPrijzenAanpassen
        '
        Me.btnPrijzenAanpassen.Caption = "Prijzen aanpassen"
        Me.btnPrijzenAanpassen.Id = 9
        Me.btnPrijzenAanpassen.Name = "btnPrijzenAanpassen"
        '
        'btnChannelCorrecties
        '
        Me.btnChannelCorrecties.Caption = "Channel correcties"
        Me.btnChannelCorrecties.Id = 15
        Me.btnChannelCorrecties.Name = "btnChannelCorrecties"
        Me.btnChannelCorrecties.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Id = 10
        Me.BarSubItem1.ImageOptions.SvgImage = CType(resources.GetObject("BarSubItem1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnAllesDichtklappen, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAllesOpenklappen), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPrijzenCheck, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAccommodatieTonen, True), New DevExpress.XtraBars.LinkPersistInfo(Me.chkPrijzenDirectBijwerkenChannels), New DevExpress.XtraBars.LinkPersistInfo(Me.btnIsExtraSmall), New DevExpress.XtraBars.LinkPersistInfo(Me.btnShowRateplans)})
        Me.BarSubItem1.Name = "BarSubItem1"
        Me.BarSubItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnAllesDichtklappen
        '
        Me.btnAllesDichtklappen.Caption = "Alles dichtklappen"
        Me.btnAllesDichtklappen.Id = 4
        Me.btnAllesDichtklappen.ImageOptions.SvgImage = CType(resources.GetObject("btnAllesDichtklappen.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnAllesDichtklappen.Name = "btnAllesDichtklappen"
        Me.btnAllesDichtklappen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnAllesOpenklappen
        '
        Me.btnAllesOpenklappen.Caption = "Alles openklappen"
        Me.btnAllesOpenklappen.Id = 5
        Me.btnAllesOpenklappen.ImageOptions.SvgImage = CType(resources.GetObject("btnAllesOpenklappen.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.btnAllesOpenklappen.Name = "btnAllesOpenklappen"
        Me.btnAllesOpenklappen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnPrijzenCheck
        '
        Me.btnPrijzenCheck.Caption = "Prijzen controleren"
        Me.btnPrijzenCheck.Id = 16
        Me.btnPrijzenCheck.Name = "btnPrijzenCheck"
        '
        'btnAccommodatieTonen
        '
        Me.btnAccommodatieTonen.BindableChecked = True
        Me.btnAccommodatieTonen.Caption = "Accommodaties tonen"
        Me.btnAccommodatieTonen.Checked = True
        Me.btnAccommodatieTonen.Id = 8
        Me.btnAccommodatieTonen.Name = "btnAccommodatieTonen"
        '
        'chkPrijzenDirectBijwerkenChannels
        '
        Me.chkPrijzenDirectBijwerkenChannels.BindableChecked = True
        Me.chkPrijzenDirectBijwerkenChannels.Caption = "Bijwerken in channelmanager"
        Me.chkPrijzenDirectBijwerkenChannels.Checked = True
        Me.chkPrijzenDirectBijwerkenChannels.Id = 7
        Me.chkPrijzenDirectBijwerkenChannels.Name = "chkPrijzenDirectBijwerkenChannels"
        '
        'btnIsExtraSmall
        '
        Me.btnIsExtraSmall.Caption = "Extra smal"
        Me.btnIsExtraSmall.Id = 13
        Me.btnIsExtraSmall.Name = "btnIsExtraSmall"
        '
        'btnShowRateplans
        '
        Me.btnShowRateplans.Caption = "Rateplans tonen"
        Me.btnShowRateplans.Id = 14
        Me.btnShowRateplans.Name = "btnShowRateplans"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(1191, 24)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 764)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1191, 20)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 24)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 740)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1191, 24)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 740)
        '
        'btnIconenTonen
        '
        Me.btnIconenTonen.BindableChecked = True
        Me.btnIconenTonen.Caption = "Iconen tonen"
        Me.btnIconenTonen.Checked = True
        Me.btnIconenTonen.Id = 12
        Me.btnIconenTonen.Name = "btnIconenTonen"
        '
        'XtraScrollableControl1
        '
        Me.XtraScrollableControl1.Controls.Add(Me.GridControl1)
        Me.XtraScrollableControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraScrollableControl1.Location = New System.Drawing.Point(0, 24)
        Me.XtraScrollableControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.XtraScrollableControl1.Name = "XtraScrollableControl1"
        Me.XtraScrollableControl1.Size = New System.Drawing.Size(1191, 740)
        Me.XtraScrollableControl1.TabIndex = 5
        '
        'usrPrijzenbeheer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.XtraScrollableControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "usrPrijzenbeheer"
        Me.Size = New System.Drawing.Size(1191, 784)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraScrollableControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents btnVorig As DevExpress.XtraBars.BarButtonItem
End Class
