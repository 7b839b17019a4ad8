<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrReviewEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            varInViewUpdate = True
            RemoveHandler DxErrorProvider1.GetErrorIcon, AddressOf DxErrorProvider1_GetErrorIcon
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            _controller?.RemoveObserver(Me)
            _controller?.Dispose()
            _controller = Nothing
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlMain = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabAccommodaties = New DevExpress.XtraTab.XtraTabPage()
        Me.btnUitvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAanvinken = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.GridControlAccommodaties = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAccommodaties = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabQuestions = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlQuestions = New DevExpress.XtraGrid.GridControl()
        Me.GridViewQuestions = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridView6 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControlResults = New DevExpress.XtraGrid.GridControl()
        Me.GridViewResults = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridView7 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GroupAccommodatie = New DevExpress.XtraEditors.GroupControl()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelNaam = New DevExpress.XtraEditors.LabelControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.btnAfbeeldingToevoegen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAfbeeldingVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAfbeeldingWijzigen = New DevExpress.XtraBars.BarButtonItem()
        Me.OmschrijvingenPanel = New DevExpress.XtraEditors.PanelControl()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.LabelOmschrijving = New DevExpress.XtraEditors.LabelControl()
        Me.PanelOnlineOmschrijving = New DevExpress.XtraEditors.PanelControl()
        Me.OnlineOmschrijving = New DevExpress.XtraEditors.MemoEdit()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.chkHideOnline = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabAccommodaties.SuspendLayout()
        CType(Me.GridControlAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabQuestions.SuspendLayout()
        CType(Me.GridControlQuestions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewQuestions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.GridControlResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupAccommodatie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupAccommodatie.SuspendLayout()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OmschrijvingenPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingenPanel.SuspendLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelOnlineOmschrijving, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOnlineOmschrijving.SuspendLayout()
        CType(Me.OnlineOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHideOnline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlMain.Controls.Add(Me.XtraTabControl1)
        Me.pnlMain.Controls.Add(Me.GroupAccommodatie)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1077, 671)
        Me.pnlMain.TabIndex = 0
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 97)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabAccommodaties
        Me.XtraTabControl1.Size = New System.Drawing.Size(1066, 570)
        Me.XtraTabControl1.TabIndex = 3
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabAccommodaties, Me.tabQuestions, Me.XtraTabPage1})
        '
        'tabAccommodaties
        '
        Me.tabAccommodaties.Controls.Add(Me.btnUitvinken)
        Me.tabAccommodaties.Controls.Add(Me.btnAanvinken)
        Me.tabAccommodaties.Controls.Add(Me.LabelControl7)
        Me.tabAccommodaties.Controls.Add(Me.GridControlAccommodaties)
        Me.tabAccommodaties.Name = "tabAccommodaties"
        Me.tabAccommodaties.Size = New System.Drawing.Size(1064, 545)
        Me.tabAccommodaties.Text = "Accommodaties"
        '
        'btnUitvinken
        '
        Me.btnUitvinken.Location = New System.Drawing.Point(199, 4)
        Me.btnUitvinken.Name = "btnUitvinken"
        Me.btnUitvinken.Size = New System.Drawing.Size(75, 23)
        Me.btnUitvinken.TabIndex = 7
        Me.btnUitvinken.Text = "Uitvinken"
        '
        'btnAanvinken
        '
        Me.btnAanvinken.Location = New System.Drawing.Point(118, 4)
        Me.btnAanvinken.Name = "btnAanvinken"
        Me.btnAanvinken.Size = New System.Drawing.Size(75, 23)
        Me.btnAanvinken.TabIndex = 6
        Me.btnAanvinken.Text = "Aanvinken"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(15, 9)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(97, 13)
        Me.LabelControl7.TabIndex = 5
        Me.LabelControl7.Text = "Geselecteerde rijen:"
        '
        'GridControlAccommodaties
        '
        Me.GridControlAccommodaties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.GridControlAccommodaties.Location = New System.Drawing.Point(4, 33)
        Me.GridControlAccommodaties.MainView = Me.GridViewAccommodaties
        Me.GridControlAccommodaties.Name = "GridControlAccommodaties"
        Me.GridControlAccommodaties.Size = New System.Drawing.Size(1050, 506)
        Me.GridControlAccommodaties.TabIndex = 4
        Me.GridControlAccommodaties.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAccommodaties, Me.GridView4})
        '
        'GridViewAccommodaties
        '
        Me.GridViewAccommodaties.DetailHeight = 239
        Me.GridViewAccommodaties.FixedLineWidth = 1
        Me.GridViewAccommodaties.GridControl = Me.GridControlAccommodaties
        Me.GridViewAccommodaties.Name = "GridViewAccommodaties"
        Me.GridViewAccommodaties.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewAccommodaties.OptionsFind.AlwaysVisible = True
        Me.GridViewAccommodaties.OptionsSelection.MultiSelect = True
        Me.GridViewAccommodaties.OptionsView.ColumnAutoWidth = False
        Me.GridViewAccommodaties.OptionsView.ShowDetailButtons = False
        Me.GridViewAccommodaties.OptionsView.ShowGroupPanel = False
        '
        'GridView4
        '
        Me.GridView4.DetailHeight = 239
        Me.GridView4.FixedLineWidth = 1
        Me.GridView4.GridControl = Me.GridControlAccommodaties
        Me.GridView4.Name = "GridView4"
        '
        'tabQuestions
        '
        Me.tabQuestions.Controls.Add(Me.GridControlQuestions)
        Me.tabQuestions.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.tabQuestions.Name = "tabQuestions"
        Me.tabQuestions.Size = New System.Drawing.Size(1064, 555)
        Me.tabQuestions.Text = "Vragen"
        '
        'GridControlQuestions
        '
        Me.GridControlQuestions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlQuestions.Location = New System.Drawing.Point(0, 0)
        Me.GridControlQuestions.MainView = Me.GridViewQuestions
        Me.GridControlQuestions.Name = "GridControlQuestions"
        Me.GridControlQuestions.Size = New System.Drawing.Size(1064, 555)
        Me.GridControlQuestions.TabIndex = 5
        Me.GridControlQuestions.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewQuestions, Me.GridView6})
        '
        'GridViewQuestions
        '
        Me.GridViewQuestions.DetailHeight = 239
        Me.GridViewQuestions.FixedLineWidth = 1
        Me.GridViewQuestions.GridControl = Me.GridControlQuestions
        Me.GridViewQuestions.Name = "GridViewQuestions"
        Me.GridViewQuestions.OptionsBehavior.Editable = False
        Me.GridViewQuestions.OptionsBehavior.ReadOnly = True
        Me.GridViewQuestions.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewQuestions.OptionsFind.AlwaysVisible = True
        Me.GridViewQuestions.OptionsSelection.MultiSelect = True
        Me.GridViewQuestions.OptionsView.ColumnAutoWidth = False
        Me.GridViewQuestions.OptionsView.ShowDetailButtons = False
        Me.GridViewQuestions.OptionsView.ShowGroupPanel = False
        '
        'GridView6
        '
        Me.GridView6.DetailHeight = 239
        Me.GridView6.FixedLineWidth = 1
        Me.GridView6.GridControl = Me.GridControlQuestions
        Me.GridView6.Name = "GridView6"
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.GridControlResults)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1064, 555)
        Me.XtraTabPage1.Text = "Antwoorden"
        '
        'GridControlResults
        '
        Me.GridControlResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlResults.Location = New System.Drawing.Point(0, 0)
        Me.GridControlResults.MainView = Me.GridViewResults
        Me.GridControlResults.Name = "GridControlResults"
        Me.GridControlResults.Size = New System.Drawing.Size(1064, 555)
        Me.GridControlResults.TabIndex = 6
        Me.GridControlResults.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewResults, Me.GridView7})
        '
        'GridViewResults
        '
        Me.GridViewResults.DetailHeight = 239
        Me.GridViewResults.FixedLineWidth = 1
        Me.GridViewResults.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.GridViewResults.GridControl = Me.GridControlResults
        Me.GridViewResults.Name = "GridViewResults"
        Me.GridViewResults.OptionsBehavior.Editable = False
        Me.GridViewResults.OptionsBehavior.ReadOnly = True
        Me.GridViewResults.OptionsDetail.EnableDetailToolTip = True
        Me.GridViewResults.OptionsFind.AlwaysVisible = True
        Me.GridViewResults.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridViewResults.OptionsView.ColumnAutoWidth = False
        Me.GridViewResults.OptionsView.ShowGroupPanel = False
        '
        'GridView7
        '
        Me.GridView7.DetailHeight = 239
        Me.GridView7.FixedLineWidth = 1
        Me.GridView7.GridControl = Me.GridControlResults
        Me.GridView7.Name = "GridView7"
        '
        'GroupAccommodatie
        '
        Me.GroupAccommodatie.Controls.Add(Me.txtNaam)
        Me.GroupAccommodatie.Controls.Add(Me.LabelNaam)
        Me.GroupAccommodatie.Controls.Add(Me.chkHideOnline)
        Me.GroupAccommodatie.Location = New System.Drawing.Point(3, 3)
        Me.GroupAccommodatie.Name = "GroupAccommodatie"
        Me.GroupAccommodatie.Size = New System.Drawing.Size(558, 88)
        Me.GroupAccommodatie.TabIndex = 0
        Me.GroupAccommodatie.Text = "Review"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(128, 32)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNaam.Size = New System.Drawing.Size(140, 20)
        Me.txtNaam.TabIndex = 1
        '
        'LabelNaam
        '
        Me.LabelNaam.Location = New System.Drawing.Point(15, 33)
        Me.LabelNaam.Name = "LabelNaam"
        Me.LabelNaam.Size = New System.Drawing.Size(31, 13)
        Me.LabelNaam.TabIndex = 0
        Me.LabelNaam.Text = "Naam:"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnAfbeeldingToevoegen, Me.btnAfbeeldingVerwijderen, Me.btnAfbeeldingWijzigen})
        Me.BarManager1.MaxItemId = 3
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1077, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 671)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1077, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 671)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1077, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 671)
        '
        'btnAfbeeldingToevoegen
        '
        Me.btnAfbeeldingToevoegen.Caption = "Toevoegen"
        Me.btnAfbeeldingToevoegen.Id = 0
        Me.btnAfbeeldingToevoegen.Name = "btnAfbeeldingToevoegen"
        Me.btnAfbeeldingToevoegen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnAfbeeldingVerwijderen
        '
        Me.btnAfbeeldingVerwijderen.Caption = "Verwijderen"
        Me.btnAfbeeldingVerwijderen.Id = 1
        Me.btnAfbeeldingVerwijderen.Name = "btnAfbeeldingVerwijderen"
        Me.btnAfbeeldingVerwijderen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnAfbeeldingWijzigen
        '
        Me.btnAfbeeldingWijzigen.Caption = "Wijzigen"
        Me.btnAfbeeldingWijzigen.Id = 2
        Me.btnAfbeeldingWijzigen.Name = "btnAfbeeldingWijzigen"
        Me.btnAfbeeldingWijzigen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'OmschrijvingenPanel
        '
        Me.OmschrijvingenPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.OmschrijvingenPanel.Controls.Add(Me.txtOmschrijving)
        Me.OmschrijvingenPanel.Controls.Add(Me.LabelOmschrijving)
        Me.OmschrijvingenPanel.Location = New System.Drawing.Point(116, 58)
        Me.OmschrijvingenPanel.Name = "OmschrijvingenPanel"
        Me.OmschrijvingenPanel.Size = New System.Drawing.Size(253, 64)
        Me.OmschrijvingenPanel.TabIndex = 0
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmschrijving.Location = New System.Drawing.Point(82, 3)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Properties.MaxLength = 255
        Me.txtOmschrijving.Size = New System.Drawing.Size(150, 20)
        Me.txtOmschrijving.TabIndex = 1
        '
        'LabelOmschrijving
        '
        Me.LabelOmschrijving.Location = New System.Drawing.Point(6, 6)
        Me.LabelOmschrijving.Name = "LabelOmschrijving"
        Me.LabelOmschrijving.Size = New System.Drawing.Size(65, 13)
        Me.LabelOmschrijving.TabIndex = 0
        Me.LabelOmschrijving.Text = "Omschrijving:"
        '
        'PanelOnlineOmschrijving
        '
        Me.PanelOnlineOmschrijving.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelOnlineOmschrijving.Controls.Add(Me.OnlineOmschrijving)
        Me.PanelOnlineOmschrijving.Location = New System.Drawing.Point(375, 15)
        Me.PanelOnlineOmschrijving.Name = "PanelOnlineOmschrijving"
        Me.PanelOnlineOmschrijving.Size = New System.Drawing.Size(569, 321)
        Me.PanelOnlineOmschrijving.TabIndex = 4
        '
        'OnlineOmschrijving
        '
        Me.OnlineOmschrijving.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OnlineOmschrijving.Location = New System.Drawing.Point(0, 0)
        Me.OnlineOmschrijving.Name = "OnlineOmschrijving"
        Me.OnlineOmschrijving.Size = New System.Drawing.Size(569, 321)
        Me.OnlineOmschrijving.TabIndex = 0
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'GridView1
        '
        Me.GridView1.Name = "GridView1"
        '
        'GridView2
        '
        Me.GridView2.Name = "GridView2"
        '
        'GridView3
        '
        Me.GridView3.Name = "GridView3"
        '
        'chkHideOnline
        '
        Me.chkHideOnline.EditValue = Nothing
        Me.chkHideOnline.Location = New System.Drawing.Point(128, 58)
        Me.chkHideOnline.Name = "TextEdit1"
        Me.chkHideOnline.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.[Default]
        Me.chkHideOnline.Properties.Caption = "Resultaten standaard online verbergen"
        Me.chkHideOnline.Size = New System.Drawing.Size(251, 20)
        Me.chkHideOnline.TabIndex = 3
        '
        'usrReviewEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.OmschrijvingenPanel)
        Me.Controls.Add(Me.PanelOnlineOmschrijving)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "usrReviewEditor"
        Me.Size = New System.Drawing.Size(1077, 671)
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabAccommodaties.ResumeLayout(False)
        Me.tabAccommodaties.PerformLayout()
        CType(Me.GridControlAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabQuestions.ResumeLayout(False)
        CType(Me.GridControlQuestions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewQuestions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage1.ResumeLayout(False)
        CType(Me.GridControlResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupAccommodatie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupAccommodatie.ResumeLayout(False)
        Me.GroupAccommodatie.PerformLayout()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OmschrijvingenPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingenPanel.ResumeLayout(False)
        Me.OmschrijvingenPanel.PerformLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelOnlineOmschrijving, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOnlineOmschrijving.ResumeLayout(False)
        CType(Me.OnlineOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHideOnline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlMain As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GroupAccommodatie As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtOmschrijving As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelOmschrijving As DevExpress.XtraEditors.LabelControl
    Friend WithEvents OmschrijvingenPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelOnlineOmschrijving As DevExpress.XtraEditors.PanelControl
    Friend WithEvents OnlineOmschrijving As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents DxErrorProvider1 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents XtraTabPage6 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnAfbeeldingToevoegen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAfbeeldingVerwijderen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAfbeeldingWijzigen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabAccommodaties As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btnUitvinken As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAanvinken As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridControlAccommodaties As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAccommodaties As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView4 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabQuestions As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlQuestions As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewQuestions As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView6 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlResults As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewResults As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView7 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkHideOnline As DevExpress.XtraEditors.CheckEdit
End Class
