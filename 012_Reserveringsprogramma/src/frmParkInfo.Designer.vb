<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParkInfo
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
        components = New ComponentModel.Container()
        GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        GridView3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        tabOnline = New DevExpress.XtraTab.XtraTabPage()
        tabLandOnline = New DevExpress.XtraTab.XtraTabControl()
        tabLandOnlineOmschrijving = New DevExpress.XtraTab.XtraTabPage()
        tabAfbeeldingen = New DevExpress.XtraTab.XtraTabPage()
        GridControl1 = New DevExpress.XtraGrid.GridControl()
        LayoutView1 = New DevExpress.XtraGrid.Views.Layout.LayoutView()
        colOrderNumber = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        layoutViewField_LayoutViewColumn2 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colId = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colId = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewColumn1 = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_LayoutViewColumn1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colAccommodatie = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colAccommodatie = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colAfbeelding = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        layoutViewField_colAfbeelding = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colNaam = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colNaam = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colBeschrijving = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colBeschrijving = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colAccommodatieRecord = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colAccommodatieRecord = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colValidateWhenSaving = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colValidateWhenSaving = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colIsLoaded = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colIsLoaded = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colIsNew = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colIsNew = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colIsDirty = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colIsDirty = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colTableName = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colTableName = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colProviderName = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colProviderName = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colNullExceptionMessage = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colNullExceptionMessage = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colInvalidTypeExceptionMessage = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colInvalidTypeExceptionMessage = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        colLengthExceptionMessage = New DevExpress.XtraGrid.Columns.LayoutViewColumn()
        layoutViewField_colLengthExceptionMessage = New DevExpress.XtraGrid.Views.Layout.LayoutViewField()
        LayoutViewCard1 = New DevExpress.XtraGrid.Views.Layout.LayoutViewCard()
        RepositoryItemImageEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        GridView4 = New DevExpress.XtraGrid.Views.Grid.GridView()
        StandaloneBarDockControl2 = New DevExpress.XtraBars.StandaloneBarDockControl()
        BarManager1 = New DevExpress.XtraBars.BarManager(components)
        Bar1 = New DevExpress.XtraBars.Bar()
        Bar2 = New DevExpress.XtraBars.Bar()
        btnToevoegen = New DevExpress.XtraBars.BarButtonItem()
        btnVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        tabKenmerken = New DevExpress.XtraTab.XtraTabPage()
        GridView5 = New DevExpress.XtraGrid.Views.Grid.GridView()
        XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        btnOk = New DevExpress.XtraEditors.SimpleButton()
        PanelOnlineOmschrijving = New DevExpress.XtraEditors.PanelControl()
        txtBoekingsinfo = New DevExpress.XtraEditors.MemoEdit()
        LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        txtResortname = New DevExpress.XtraEditors.TextEdit()
        lblTitel1 = New DevExpress.XtraEditors.LabelControl()
        txtResortlocation = New DevExpress.XtraEditors.TextEdit()
        txtResortShort = New DevExpress.XtraEditors.MemoEdit()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        txtResortDescription = New DevExpress.XtraEditors.MemoEdit()
        lblOmschrijvingLang = New DevExpress.XtraEditors.LabelControl()
        txtResortUsp = New DevExpress.XtraEditors.MemoEdit()
        lblOmschrijvingKort = New DevExpress.XtraEditors.LabelControl()
        btnClose = New DevExpress.XtraEditors.SimpleButton()
        GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        picLogo = New DevExpress.XtraEditors.PictureEdit()
        btnLeegmaken = New DevExpress.XtraEditors.SimpleButton()
        btnKiesLogo = New DevExpress.XtraEditors.SimpleButton()
        TokenEdit2 = New DevExpress.XtraEditors.TokenEdit()
        LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        cmbParken = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        btnAfbeeldingToevoegen = New DevExpress.XtraBars.BarButtonItem()
        btnAfbeeldingVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        btnAfbeeldingWijzigen = New DevExpress.XtraBars.BarButtonItem()
        barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        RatingControl1 = New DevExpress.XtraEditors.RatingControl()
        TextEdit2 = New DevExpress.XtraEditors.CalcEdit()
        LabelControl53 = New DevExpress.XtraEditors.LabelControl()
        txtSortOrderRecommended = New DevExpress.XtraEditors.SpinEdit()
        CType(GridView1, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView2, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView3, ComponentModel.ISupportInitialize).BeginInit()
        tabOnline.SuspendLayout()
        CType(tabLandOnline, ComponentModel.ISupportInitialize).BeginInit()
        tabLandOnline.SuspendLayout()
        tabAfbeeldingen.SuspendLayout()
        CType(GridControl1, ComponentModel.ISupportInitialize).BeginInit()
        CType(LayoutView1, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemSpinEdit1, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_LayoutViewColumn2, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colId, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_LayoutViewColumn1, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colAccommodatie, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemPictureEdit1, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colAfbeelding, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colNaam, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colBeschrijving, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colAccommodatieRecord, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colValidateWhenSaving, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colIsLoaded, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colIsNew, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colIsDirty, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colTableName, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colProviderName, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colNullExceptionMessage, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colInvalidTypeExceptionMessage, ComponentModel.ISupportInitialize).BeginInit()
        CType(layoutViewField_colLengthExceptionMessage, ComponentModel.ISupportInitialize).BeginInit()
        CType(LayoutViewCard1, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemImageEdit1, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView4, ComponentModel.ISupportInitialize).BeginInit()
        CType(BarManager1, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView5, ComponentModel.ISupportInitialize).BeginInit()
        CType(XtraTabControl1, ComponentModel.ISupportInitialize).BeginInit()
        XtraTabControl1.SuspendLayout()
        CType(PanelOnlineOmschrijving, ComponentModel.ISupportInitialize).BeginInit()
        PanelOnlineOmschrijving.SuspendLayout()
        CType(txtBoekingsinfo.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtResortname.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtResortlocation.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtResortShort.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtResortDescription.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtResortUsp.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControl2, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl2.SuspendLayout()
        CType(picLogo.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TokenEdit2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(cmbParken.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(RatingControl1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtSortOrderRecommended.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GridView1
        ' 
        GridView1.Name = "GridView1"
        ' 
        ' GridView2
        ' 
        GridView2.Name = "GridView2"
        ' 
        ' GridView3
        ' 
        GridView3.Name = "GridView3"
        ' 
        ' tabOnline
        ' 
        tabOnline.Controls.Add(tabLandOnline)
        tabOnline.Name = "tabOnline"
        tabOnline.Size = New Size(936, 378)
        tabOnline.Text = "Online beschrijving"
        ' 
        ' tabLandOnline
        ' 
        tabLandOnline.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tabLandOnline.Location = New Point(13, 12)
        tabLandOnline.Name = "tabLandOnline"
        tabLandOnline.SelectedTabPage = tabLandOnlineOmschrijving
        tabLandOnline.Size = New Size(826, 679)
        tabLandOnline.TabIndex = 0
        tabLandOnline.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {tabLandOnlineOmschrijving})
        ' 
        ' tabLandOnlineOmschrijving
        ' 
        tabLandOnlineOmschrijving.Name = "tabLandOnlineOmschrijving"
        tabLandOnlineOmschrijving.Size = New Size(824, 654)
        tabLandOnlineOmschrijving.Text = "Nederland"
        ' 
        ' tabAfbeeldingen
        ' 
        tabAfbeeldingen.Controls.Add(GridControl1)
        tabAfbeeldingen.Controls.Add(StandaloneBarDockControl2)
        tabAfbeeldingen.Name = "tabAfbeeldingen"
        tabAfbeeldingen.Size = New Size(936, 378)
        tabAfbeeldingen.Text = "Afbeeldingen"
        ' 
        ' GridControl1
        ' 
        GridControl1.Dock = DockStyle.Fill
        GridControl1.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        GridControl1.EmbeddedNavigator.Buttons.Edit.Visible = False
        GridControl1.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        GridControl1.Location = New Point(0, 23)
        GridControl1.MainView = LayoutView1
        GridControl1.Name = "GridControl1"
        GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {RepositoryItemImageEdit1, RepositoryItemPictureEdit1, RepositoryItemSpinEdit1})
        GridControl1.Size = New Size(936, 355)
        GridControl1.TabIndex = 0
        GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {LayoutView1, GridView4})
        ' 
        ' LayoutView1
        ' 
        LayoutView1.CardHorzInterval = 0
        LayoutView1.CardMinSize = New Size(215, 185)
        LayoutView1.CardVertInterval = 0
        LayoutView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.LayoutViewColumn() {colOrderNumber, colId, LayoutViewColumn1, colAccommodatie, colAfbeelding, colNaam, colBeschrijving, colAccommodatieRecord, colValidateWhenSaving, colIsLoaded, colIsNew, colIsDirty, colTableName, colProviderName, colNullExceptionMessage, colInvalidTypeExceptionMessage, colLengthExceptionMessage})
        LayoutView1.DetailHeight = 239
        LayoutView1.GridControl = GridControl1
        LayoutView1.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {layoutViewField_colId, layoutViewField_colAccommodatie, layoutViewField_colAccommodatieRecord, layoutViewField_colValidateWhenSaving, layoutViewField_colIsLoaded, layoutViewField_colIsNew, layoutViewField_colIsDirty, layoutViewField_colTableName, layoutViewField_colProviderName, layoutViewField_colNullExceptionMessage, layoutViewField_colInvalidTypeExceptionMessage, layoutViewField_colLengthExceptionMessage, layoutViewField_LayoutViewColumn1})
        LayoutView1.Name = "LayoutView1"
        LayoutView1.OptionsBehavior.AllowExpandCollapse = False
        LayoutView1.OptionsBehavior.AllowPanCards = False
        LayoutView1.OptionsBehavior.AllowRuntimeCustomization = False
        LayoutView1.OptionsBehavior.ScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Vertical
        LayoutView1.OptionsCustomization.AllowFilter = False
        LayoutView1.OptionsCustomization.AllowSort = False
        LayoutView1.OptionsHeaderPanel.EnableCarouselModeButton = False
        LayoutView1.OptionsHeaderPanel.EnableColumnModeButton = False
        LayoutView1.OptionsHeaderPanel.EnableMultiColumnModeButton = False
        LayoutView1.OptionsHeaderPanel.EnableMultiRowModeButton = False
        LayoutView1.OptionsHeaderPanel.EnablePanButton = False
        LayoutView1.OptionsHeaderPanel.EnableRowModeButton = False
        LayoutView1.OptionsHeaderPanel.EnableSingleModeButton = False
        LayoutView1.OptionsItemText.AlignMode = DevExpress.XtraGrid.Views.Layout.FieldTextAlignMode.AutoSize
        LayoutView1.OptionsView.CardsAlignment = DevExpress.XtraGrid.Views.Layout.CardsAlignment.Near
        LayoutView1.OptionsView.ShowCardCaption = False
        LayoutView1.OptionsView.ShowCardExpandButton = False
        LayoutView1.OptionsView.ShowCardFieldBorders = True
        LayoutView1.OptionsView.ShowCardLines = False
        LayoutView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        LayoutView1.OptionsView.ShowHeaderPanel = False
        LayoutView1.OptionsView.ViewMode = DevExpress.XtraGrid.Views.Layout.LayoutViewMode.MultiRow
        LayoutView1.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(colOrderNumber, DevExpress.Data.ColumnSortOrder.Ascending)})
        LayoutView1.TemplateCard = LayoutViewCard1
        ' 
        ' colOrderNumber
        ' 
        colOrderNumber.Caption = "Volgordenummer"
        colOrderNumber.ColumnEdit = RepositoryItemSpinEdit1
        colOrderNumber.DisplayFormat.FormatString = "##0"
        colOrderNumber.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        colOrderNumber.FieldName = "OrderNumber"
        colOrderNumber.LayoutViewField = layoutViewField_LayoutViewColumn2
        colOrderNumber.MinWidth = 13
        colOrderNumber.Name = "colOrderNumber"
        colOrderNumber.Width = 50
        ' 
        ' RepositoryItemSpinEdit1
        ' 
        RepositoryItemSpinEdit1.AutoHeight = False
        RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        ' 
        ' layoutViewField_LayoutViewColumn2
        ' 
        layoutViewField_LayoutViewColumn2.EditorPreferredWidth = 139
        layoutViewField_LayoutViewColumn2.Location = New Point(0, 48)
        layoutViewField_LayoutViewColumn2.Name = "layoutViewField_LayoutViewColumn2"
        layoutViewField_LayoutViewColumn2.Size = New Size(232, 24)
        layoutViewField_LayoutViewColumn2.TextSize = New Size(84, 13)
        ' 
        ' colId
        ' 
        colId.FieldName = "ID"
        colId.LayoutViewField = layoutViewField_colId
        colId.MinWidth = 13
        colId.Name = "colId"
        colId.Width = 50
        ' 
        ' layoutViewField_colId
        ' 
        layoutViewField_colId.EditorPreferredWidth = 20
        layoutViewField_colId.Location = New Point(0, 0)
        layoutViewField_colId.Name = "layoutViewField_colId"
        layoutViewField_colId.Size = New Size(232, 94)
        layoutViewField_colId.TextSize = New Size(0, 0)
        layoutViewField_colId.TextVisible = False
        ' 
        ' LayoutViewColumn1
        ' 
        LayoutViewColumn1.Caption = "LayoutViewColumn1"
        LayoutViewColumn1.LayoutViewField = layoutViewField_LayoutViewColumn1
        LayoutViewColumn1.MinWidth = 13
        LayoutViewColumn1.Name = "LayoutViewColumn1"
        LayoutViewColumn1.Width = 50
        ' 
        ' layoutViewField_LayoutViewColumn1
        ' 
        layoutViewField_LayoutViewColumn1.EditorPreferredWidth = 10
        layoutViewField_LayoutViewColumn1.Location = New Point(0, 0)
        layoutViewField_LayoutViewColumn1.Name = "layoutViewField_LayoutViewColumn1"
        layoutViewField_LayoutViewColumn1.Size = New Size(232, 94)
        layoutViewField_LayoutViewColumn1.TextSize = New Size(100, 13)
        ' 
        ' colAccommodatie
        ' 
        colAccommodatie.FieldName = "Accommodatie"
        colAccommodatie.LayoutViewField = layoutViewField_colAccommodatie
        colAccommodatie.MinWidth = 13
        colAccommodatie.Name = "colAccommodatie"
        colAccommodatie.Width = 50
        ' 
        ' layoutViewField_colAccommodatie
        ' 
        layoutViewField_colAccommodatie.EditorPreferredWidth = 20
        layoutViewField_colAccommodatie.Location = New Point(0, 0)
        layoutViewField_colAccommodatie.Name = "layoutViewField_colAccommodatie"
        layoutViewField_colAccommodatie.Size = New Size(232, 94)
        layoutViewField_colAccommodatie.TextSize = New Size(158, 13)
        ' 
        ' colAfbeelding
        ' 
        colAfbeelding.ColumnEdit = RepositoryItemPictureEdit1
        colAfbeelding.FieldName = "Afbeelding"
        colAfbeelding.LayoutViewField = layoutViewField_colAfbeelding
        colAfbeelding.MinWidth = 13
        colAfbeelding.Name = "colAfbeelding"
        colAfbeelding.Width = 50
        ' 
        ' RepositoryItemPictureEdit1
        ' 
        RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        RepositoryItemPictureEdit1.PictureStoreMode = DevExpress.XtraEditors.Controls.PictureStoreMode.Image
        RepositoryItemPictureEdit1.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        ' 
        ' layoutViewField_colAfbeelding
        ' 
        layoutViewField_colAfbeelding.EditorPreferredWidth = 228
        layoutViewField_colAfbeelding.Location = New Point(0, 72)
        layoutViewField_colAfbeelding.MaxSize = New Size(300, 180)
        layoutViewField_colAfbeelding.MinSize = New Size(20, 22)
        layoutViewField_colAfbeelding.Name = "layoutViewField_colAfbeelding"
        layoutViewField_colAfbeelding.Size = New Size(232, 22)
        layoutViewField_colAfbeelding.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        layoutViewField_colAfbeelding.TextLocation = DevExpress.Utils.Locations.Top
        layoutViewField_colAfbeelding.TextSize = New Size(0, 0)
        layoutViewField_colAfbeelding.TextVisible = False
        ' 
        ' colNaam
        ' 
        colNaam.FieldName = "Naam"
        colNaam.LayoutViewField = layoutViewField_colNaam
        colNaam.MinWidth = 13
        colNaam.Name = "colNaam"
        colNaam.Width = 50
        ' 
        ' layoutViewField_colNaam
        ' 
        layoutViewField_colNaam.EditorPreferredWidth = 139
        layoutViewField_colNaam.Location = New Point(0, 0)
        layoutViewField_colNaam.Name = "layoutViewField_colNaam"
        layoutViewField_colNaam.Size = New Size(232, 24)
        layoutViewField_colNaam.TextSize = New Size(84, 13)
        ' 
        ' colBeschrijving
        ' 
        colBeschrijving.FieldName = "Beschrijving"
        colBeschrijving.LayoutViewField = layoutViewField_colBeschrijving
        colBeschrijving.MinWidth = 13
        colBeschrijving.Name = "colBeschrijving"
        colBeschrijving.Width = 50
        ' 
        ' layoutViewField_colBeschrijving
        ' 
        layoutViewField_colBeschrijving.EditorPreferredWidth = 139
        layoutViewField_colBeschrijving.Location = New Point(0, 24)
        layoutViewField_colBeschrijving.Name = "layoutViewField_colBeschrijving"
        layoutViewField_colBeschrijving.Size = New Size(232, 24)
        layoutViewField_colBeschrijving.TextSize = New Size(84, 13)
        ' 
        ' colAccommodatieRecord
        ' 
        colAccommodatieRecord.FieldName = "AccommodatieRecord"
        colAccommodatieRecord.LayoutViewField = layoutViewField_colAccommodatieRecord
        colAccommodatieRecord.MinWidth = 13
        colAccommodatieRecord.Name = "colAccommodatieRecord"
        colAccommodatieRecord.Width = 50
        ' 
        ' layoutViewField_colAccommodatieRecord
        ' 
        layoutViewField_colAccommodatieRecord.EditorPreferredWidth = 20
        layoutViewField_colAccommodatieRecord.Location = New Point(0, 0)
        layoutViewField_colAccommodatieRecord.Name = "layoutViewField_colAccommodatieRecord"
        layoutViewField_colAccommodatieRecord.Size = New Size(232, 94)
        layoutViewField_colAccommodatieRecord.TextSize = New Size(158, 13)
        ' 
        ' colValidateWhenSaving
        ' 
        colValidateWhenSaving.FieldName = "ValidateWhenSaving"
        colValidateWhenSaving.LayoutViewField = layoutViewField_colValidateWhenSaving
        colValidateWhenSaving.MinWidth = 13
        colValidateWhenSaving.Name = "colValidateWhenSaving"
        colValidateWhenSaving.Width = 50
        ' 
        ' layoutViewField_colValidateWhenSaving
        ' 
        layoutViewField_colValidateWhenSaving.EditorPreferredWidth = 20
        layoutViewField_colValidateWhenSaving.Location = New Point(0, 0)
        layoutViewField_colValidateWhenSaving.Name = "layoutViewField_colValidateWhenSaving"
        layoutViewField_colValidateWhenSaving.Size = New Size(232, 94)
        layoutViewField_colValidateWhenSaving.TextSize = New Size(158, 13)
        ' 
        ' colIsLoaded
        ' 
        colIsLoaded.FieldName = "IsLoaded"
        colIsLoaded.LayoutViewField = layoutViewField_colIsLoaded
        colIsLoaded.MinWidth = 13
        colIsLoaded.Name = "colIsLoaded"
        colIsLoaded.Width = 50
        ' 
        ' layoutViewField_colIsLoaded
        ' 
        layoutViewField_colIsLoaded.EditorPreferredWidth = 20
        layoutViewField_colIsLoaded.Location = New Point(0, 0)
        layoutViewField_colIsLoaded.Name = "layoutViewField_colIsLoaded"
        layoutViewField_colIsLoaded.Size = New Size(232, 94)
        layoutViewField_colIsLoaded.TextSize = New Size(158, 13)
        ' 
        ' colIsNew
        ' 
        colIsNew.FieldName = "IsNew"
        colIsNew.LayoutViewField = layoutViewField_colIsNew
        colIsNew.MinWidth = 13
        colIsNew.Name = "colIsNew"
        colIsNew.Width = 50
        ' 
        ' layoutViewField_colIsNew
        ' 
        layoutViewField_colIsNew.EditorPreferredWidth = 20
        layoutViewField_colIsNew.Location = New Point(0, 0)
        layoutViewField_colIsNew.Name = "layoutViewField_colIsNew"
        layoutViewField_colIsNew.Size = New Size(232, 94)
        layoutViewField_colIsNew.TextSize = New Size(158, 13)
        ' 
        ' colIsDirty
        ' 
        colIsDirty.FieldName = "IsDirty"
        colIsDirty.LayoutViewField = layoutViewField_colIsDirty
        colIsDirty.MinWidth = 13
        colIsDirty.Name = "colIsDirty"
        colIsDirty.OptionsColumn.ReadOnly = True
        colIsDirty.Width = 50
        ' 
        ' layoutViewField_colIsDirty
        ' 
        layoutViewField_colIsDirty.EditorPreferredWidth = 20
        layoutViewField_colIsDirty.Location = New Point(0, 0)
        layoutViewField_colIsDirty.Name = "layoutViewField_colIsDirty"
        layoutViewField_colIsDirty.Size = New Size(232, 94)
        layoutViewField_colIsDirty.TextSize = New Size(158, 13)
        ' 
        ' colTableName
        ' 
        colTableName.FieldName = "TableName"
        colTableName.LayoutViewField = layoutViewField_colTableName
        colTableName.MinWidth = 13
        colTableName.Name = "colTableName"
        colTableName.OptionsColumn.ReadOnly = True
        colTableName.Width = 50
        ' 
        ' layoutViewField_colTableName
        ' 
        layoutViewField_colTableName.EditorPreferredWidth = 20
        layoutViewField_colTableName.Location = New Point(0, 0)
        layoutViewField_colTableName.Name = "layoutViewField_colTableName"
        layoutViewField_colTableName.Size = New Size(232, 94)
        layoutViewField_colTableName.TextSize = New Size(158, 13)
        ' 
        ' colProviderName
        ' 
        colProviderName.FieldName = "ProviderName"
        colProviderName.LayoutViewField = layoutViewField_colProviderName
        colProviderName.MinWidth = 13
        colProviderName.Name = "colProviderName"
        colProviderName.OptionsColumn.ReadOnly = True
        colProviderName.Width = 50
        ' 
        ' layoutViewField_colProviderName
        ' 
        layoutViewField_colProviderName.EditorPreferredWidth = 20
        layoutViewField_colProviderName.Location = New Point(0, 0)
        layoutViewField_colProviderName.Name = "layoutViewField_colProviderName"
        layoutViewField_colProviderName.Size = New Size(232, 94)
        layoutViewField_colProviderName.TextSize = New Size(158, 13)
        ' 
        ' colNullExceptionMessage
        ' 
        colNullExceptionMessage.FieldName = "NullExceptionMessage"
        colNullExceptionMessage.LayoutViewField = layoutViewField_colNullExceptionMessage
        colNullExceptionMessage.MinWidth = 13
        colNullExceptionMessage.Name = "colNullExceptionMessage"
        colNullExceptionMessage.OptionsColumn.ReadOnly = True
        colNullExceptionMessage.Width = 50
        ' 
        ' layoutViewField_colNullExceptionMessage
        ' 
        layoutViewField_colNullExceptionMessage.EditorPreferredWidth = 20
        layoutViewField_colNullExceptionMessage.Location = New Point(0, 0)
        layoutViewField_colNullExceptionMessage.Name = "layoutViewField_colNullExceptionMessage"
        layoutViewField_colNullExceptionMessage.Size = New Size(232, 94)
        layoutViewField_colNullExceptionMessage.TextSize = New Size(158, 13)
        ' 
        ' colInvalidTypeExceptionMessage
        ' 
        colInvalidTypeExceptionMessage.FieldName = "InvalidTypeExceptionMessage"
        colInvalidTypeExceptionMessage.LayoutViewField = layoutViewField_colInvalidTypeExceptionMessage
        colInvalidTypeExceptionMessage.MinWidth = 13
        colInvalidTypeExceptionMessage.Name = "colInvalidTypeExceptionMessage"
        colInvalidTypeExceptionMessage.OptionsColumn.ReadOnly = True
        colInvalidTypeExceptionMessage.Width = 50
        ' 
        ' layoutViewField_colInvalidTypeExceptionMessage
        ' 
        layoutViewField_colInvalidTypeExceptionMessage.EditorPreferredWidth = 20
        layoutViewField_colInvalidTypeExceptionMessage.Location = New Point(0, 0)
        layoutViewField_colInvalidTypeExceptionMessage.Name = "layoutViewField_colInvalidTypeExceptionMessage"
        layoutViewField_colInvalidTypeExceptionMessage.Size = New Size(232, 94)
        layoutViewField_colInvalidTypeExceptionMessage.TextSize = New Size(158, 13)
        ' 
        ' colLengthExceptionMessage
        ' 
        colLengthExceptionMessage.FieldName = "LengthExceptionMessage"
        colLengthExceptionMessage.LayoutViewField = layoutViewField_colLengthExceptionMessage
        colLengthExceptionMessage.MinWidth = 13
        colLengthExceptionMessage.Name = "colLengthExceptionMessage"
        colLengthExceptionMessage.OptionsColumn.ReadOnly = True
        colLengthExceptionMessage.Width = 50
        ' 
        ' layoutViewField_colLengthExceptionMessage
        ' 
        layoutViewField_colLengthExceptionMessage.EditorPreferredWidth = 20
        layoutViewField_colLengthExceptionMessage.Location = New Point(0, 0)
        layoutViewField_colLengthExceptionMessage.Name = "layoutViewField_colLengthExceptionMessage"
        layoutViewField_colLengthExceptionMessage.Size = New Size(232, 94)
        layoutViewField_colLengthExceptionMessage.TextSize = New Size(158, 13)
        ' 
        ' LayoutViewCard1
        ' 
        LayoutViewCard1.CustomizationFormText = "TemplateCard"
        CType(LayoutViewCard1, DevExpress.XtraLayout.LayoutControlGroup).GroupBordersVisible = False
        CType(LayoutViewCard1, DevExpress.XtraLayout.LayoutControlGroup).HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        LayoutViewCard1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {layoutViewField_colNaam, layoutViewField_colAfbeelding, layoutViewField_colBeschrijving, layoutViewField_LayoutViewColumn2})
        LayoutViewCard1.Name = "layoutViewTemplateCard"
        CType(LayoutViewCard1, DevExpress.XtraLayout.LayoutControlGroup).OptionsItemText.TextToControlDistance = 5
        LayoutViewCard1.Padding = New DevExpress.XtraLayout.Utils.Padding(2, 2, 2, 2)
        LayoutViewCard1.Text = "TemplateCard"
        ' 
        ' RepositoryItemImageEdit1
        ' 
        RepositoryItemImageEdit1.AutoHeight = False
        RepositoryItemImageEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        RepositoryItemImageEdit1.Name = "RepositoryItemImageEdit1"
        ' 
        ' GridView4
        ' 
        GridView4.GridControl = GridControl1
        GridView4.Name = "GridView4"
        ' 
        ' StandaloneBarDockControl2
        ' 
        StandaloneBarDockControl2.CausesValidation = False
        StandaloneBarDockControl2.Dock = DockStyle.Top
        StandaloneBarDockControl2.Location = New Point(0, 0)
        StandaloneBarDockControl2.Manager = BarManager1
        StandaloneBarDockControl2.Name = "StandaloneBarDockControl2"
        StandaloneBarDockControl2.Size = New Size(936, 23)
        StandaloneBarDockControl2.Text = "StandaloneBarDockControl2"
        ' 
        ' BarManager1
        ' 
        BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Bar1, Bar2})
        BarManager1.DockControls.Add(barDockControlTop)
        BarManager1.DockControls.Add(barDockControlBottom)
        BarManager1.DockControls.Add(barDockControlLeft)
        BarManager1.DockControls.Add(BarDockControl1)
        BarManager1.DockControls.Add(StandaloneBarDockControl2)
        BarManager1.DockControls.Add(StandaloneBarDockControl1)
        BarManager1.Form = Me
        BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {btnToevoegen, btnVerwijderen})
        BarManager1.MaxItemId = 6
        ' 
        ' Bar1
        ' 
        Bar1.BarName = "Custom 3"
        Bar1.DockCol = 0
        Bar1.DockRow = 0
        Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Bar1.FloatLocation = New Point(260, 342)
        Bar1.OptionsBar.AllowQuickCustomization = False
        Bar1.OptionsBar.DisableClose = True
        Bar1.OptionsBar.DisableCustomization = True
        Bar1.OptionsBar.DrawDragBorder = False
        Bar1.OptionsBar.UseWholeRow = True
        Bar1.Text = "Custom 3"
        ' 
        ' Bar2
        ' 
        Bar2.BarName = "Custom 4"
        Bar2.DockCol = 0
        Bar2.DockRow = 0
        Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Bar2.FloatLocation = New Point(289, 393)
        Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(btnToevoegen), New DevExpress.XtraBars.LinkPersistInfo(btnVerwijderen)})
        Bar2.OptionsBar.AllowQuickCustomization = False
        Bar2.OptionsBar.DisableClose = True
        Bar2.OptionsBar.DisableCustomization = True
        Bar2.OptionsBar.DrawDragBorder = False
        Bar2.OptionsBar.UseWholeRow = True
        Bar2.StandaloneBarDockControl = StandaloneBarDockControl2
        Bar2.Text = "Custom 4"
        ' 
        ' btnToevoegen
        ' 
        btnToevoegen.Caption = "Afbeelding toevoegen"
        btnToevoegen.Id = 3
        btnToevoegen.Name = "btnToevoegen"
        ' 
        ' btnVerwijderen
        ' 
        btnVerwijderen.Caption = "Afbeelding verwijderen"
        btnVerwijderen.Id = 5
        btnVerwijderen.Name = "btnVerwijderen"
        ' 
        ' barDockControlTop
        ' 
        barDockControlTop.CausesValidation = False
        barDockControlTop.Dock = DockStyle.Top
        barDockControlTop.Location = New Point(0, 0)
        barDockControlTop.Manager = BarManager1
        barDockControlTop.Size = New Size(962, 0)
        ' 
        ' barDockControlBottom
        ' 
        barDockControlBottom.CausesValidation = False
        barDockControlBottom.Dock = DockStyle.Bottom
        barDockControlBottom.Location = New Point(0, 673)
        barDockControlBottom.Manager = BarManager1
        barDockControlBottom.Size = New Size(962, 0)
        ' 
        ' barDockControlLeft
        ' 
        barDockControlLeft.CausesValidation = False
        barDockControlLeft.Dock = DockStyle.Left
        barDockControlLeft.Location = New Point(0, 0)
        barDockControlLeft.Manager = BarManager1
        barDockControlLeft.Size = New Size(0, 673)
        ' 
        ' BarDockControl1
        ' 
        BarDockControl1.CausesValidation = False
        BarDockControl1.Dock = DockStyle.Right
        BarDockControl1.Location = New Point(962, 0)
        BarDockControl1.Manager = BarManager1
        BarDockControl1.Size = New Size(0, 673)
        ' 
        ' StandaloneBarDockControl1
        ' 
        StandaloneBarDockControl1.CausesValidation = False
        StandaloneBarDockControl1.Dock = DockStyle.Top
        StandaloneBarDockControl1.Location = New Point(0, 0)
        StandaloneBarDockControl1.Manager = BarManager1
        StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        StandaloneBarDockControl1.Size = New Size(1295, 23)
        StandaloneBarDockControl1.Text = "StandaloneBarDockControl2"
        ' 
        ' tabKenmerken
        ' 
        tabKenmerken.AutoScroll = True
        tabKenmerken.Name = "tabKenmerken"
        tabKenmerken.Size = New Size(936, 378)
        tabKenmerken.Text = "Kenmerken"
        ' 
        ' GridView5
        ' 
        GridView5.Name = "GridView5"
        ' 
        ' XtraTabControl1
        ' 
        XtraTabControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        XtraTabControl1.Location = New Point(12, 215)
        XtraTabControl1.Name = "XtraTabControl1"
        XtraTabControl1.SelectedTabPage = tabKenmerken
        XtraTabControl1.Size = New Size(938, 403)
        XtraTabControl1.TabIndex = 4
        XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {tabKenmerken, tabAfbeeldingen, tabOnline})
        ' 
        ' btnOk
        ' 
        btnOk.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnOk.Location = New Point(765, 630)
        btnOk.Name = "btnOk"
        btnOk.Size = New Size(85, 31)
        btnOk.TabIndex = 6
        btnOk.Text = "Opslaan"
        ' 
        ' PanelOnlineOmschrijving
        ' 
        PanelOnlineOmschrijving.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        PanelOnlineOmschrijving.Controls.Add(txtBoekingsinfo)
        PanelOnlineOmschrijving.Controls.Add(LabelControl7)
        PanelOnlineOmschrijving.Controls.Add(LabelControl2)
        PanelOnlineOmschrijving.Controls.Add(txtResortname)
        PanelOnlineOmschrijving.Controls.Add(lblTitel1)
        PanelOnlineOmschrijving.Controls.Add(txtResortlocation)
        PanelOnlineOmschrijving.Controls.Add(txtResortShort)
        PanelOnlineOmschrijving.Controls.Add(LabelControl1)
        PanelOnlineOmschrijving.Controls.Add(txtResortDescription)
        PanelOnlineOmschrijving.Controls.Add(lblOmschrijvingLang)
        PanelOnlineOmschrijving.Controls.Add(txtResortUsp)
        PanelOnlineOmschrijving.Controls.Add(lblOmschrijvingKort)
        PanelOnlineOmschrijving.Location = New Point(33, 198)
        PanelOnlineOmschrijving.Name = "PanelOnlineOmschrijving"
        PanelOnlineOmschrijving.Size = New Size(873, 504)
        PanelOnlineOmschrijving.TabIndex = 7
        ' 
        ' txtBoekingsinfo
        ' 
        txtBoekingsinfo.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtBoekingsinfo.Location = New Point(134, 215)
        txtBoekingsinfo.Name = "txtBoekingsinfo"
        txtBoekingsinfo.Size = New Size(725, 70)
        txtBoekingsinfo.TabIndex = 16
        ' 
        ' LabelControl7
        ' 
        LabelControl7.Location = New Point(26, 217)
        LabelControl7.Name = "LabelControl7"
        LabelControl7.Size = New Size(90, 13)
        LabelControl7.TabIndex = 15
        LabelControl7.Text = "Boekingsinformatie"
        ' 
        ' LabelControl2
        ' 
        LabelControl2.Location = New Point(26, 13)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Size(61, 13)
        LabelControl2.TabIndex = 13
        LabelControl2.Text = "Resort name"
        ' 
        ' txtResortname
        ' 
        txtResortname.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtResortname.Location = New Point(134, 11)
        txtResortname.Name = "txtResortname"
        txtResortname.Size = New Size(725, 20)
        txtResortname.TabIndex = 14
        ' 
        ' lblTitel1
        ' 
        lblTitel1.Location = New Point(26, 39)
        lblTitel1.Name = "lblTitel1"
        lblTitel1.Size = New Size(72, 13)
        lblTitel1.TabIndex = 11
        lblTitel1.Text = "Resort location"
        ' 
        ' txtResortlocation
        ' 
        txtResortlocation.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtResortlocation.Location = New Point(134, 37)
        txtResortlocation.Name = "txtResortlocation"
        txtResortlocation.Size = New Size(725, 20)
        txtResortlocation.TabIndex = 12
        ' 
        ' txtResortShort
        ' 
        txtResortShort.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtResortShort.Location = New Point(134, 139)
        txtResortShort.Name = "txtResortShort"
        txtResortShort.Size = New Size(725, 70)
        txtResortShort.TabIndex = 10
        ' 
        ' LabelControl1
        ' 
        LabelControl1.Location = New Point(26, 141)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Size(88, 13)
        LabelControl1.TabIndex = 9
        LabelControl1.Text = "Korte omschrijving"
        ' 
        ' txtResortDescription
        ' 
        txtResortDescription.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        txtResortDescription.Location = New Point(134, 291)
        txtResortDescription.Name = "txtResortDescription"
        txtResortDescription.Size = New Size(725, 200)
        txtResortDescription.TabIndex = 8
        ' 
        ' lblOmschrijvingLang
        ' 
        lblOmschrijvingLang.Location = New Point(26, 293)
        lblOmschrijvingLang.Name = "lblOmschrijvingLang"
        lblOmschrijvingLang.Size = New Size(61, 13)
        lblOmschrijvingLang.TabIndex = 7
        lblOmschrijvingLang.Text = "Omschrijving"
        ' 
        ' txtResortUsp
        ' 
        txtResortUsp.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtResortUsp.Location = New Point(134, 63)
        txtResortUsp.Name = "txtResortUsp"
        txtResortUsp.Size = New Size(725, 70)
        txtResortUsp.TabIndex = 6
        ' 
        ' lblOmschrijvingKort
        ' 
        lblOmschrijvingKort.Location = New Point(26, 65)
        lblOmschrijvingKort.Name = "lblOmschrijvingKort"
        lblOmschrijvingKort.Size = New Size(44, 13)
        lblOmschrijvingKort.TabIndex = 5
        lblOmschrijvingKort.Text = "USP Text"
        ' 
        ' btnClose
        ' 
        btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnClose.Location = New Point(864, 630)
        btnClose.Name = "btnClose"
        btnClose.Size = New Size(85, 31)
        btnClose.TabIndex = 13
        btnClose.Text = "Sluiten"
        ' 
        ' GroupControl2
        ' 
        GroupControl2.Controls.Add(picLogo)
        GroupControl2.Controls.Add(btnLeegmaken)
        GroupControl2.Controls.Add(btnKiesLogo)
        GroupControl2.Location = New Point(12, 44)
        GroupControl2.Name = "GroupControl2"
        GroupControl2.Size = New Size(370, 148)
        GroupControl2.TabIndex = 8
        GroupControl2.Text = "Logo"
        ' 
        ' picLogo
        ' 
        picLogo.Cursor = Cursors.Default
        picLogo.Location = New Point(102, 32)
        picLogo.Name = "picLogo"
        picLogo.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
        picLogo.Size = New Size(263, 111)
        picLogo.TabIndex = 2
        ' 
        ' btnLeegmaken
        ' 
        btnLeegmaken.Location = New Point(21, 61)
        btnLeegmaken.Name = "btnLeegmaken"
        btnLeegmaken.Size = New Size(75, 23)
        btnLeegmaken.TabIndex = 1
        btnLeegmaken.Text = "Maak leeg"
        ' 
        ' btnKiesLogo
        ' 
        btnKiesLogo.Location = New Point(21, 32)
        btnKiesLogo.Name = "btnKiesLogo"
        btnKiesLogo.Size = New Size(75, 23)
        btnKiesLogo.TabIndex = 0
        btnKiesLogo.Text = "Logo kiezen"
        ' 
        ' TokenEdit2
        ' 
        TokenEdit2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TokenEdit2.Location = New Point(486, 122)
        TokenEdit2.Margin = New Padding(2)
        TokenEdit2.Name = "TokenEdit2"
        TokenEdit2.Properties.DropDownRowCount = 5
        TokenEdit2.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.Manual
        TokenEdit2.Properties.MinRowCount = 4
        TokenEdit2.Properties.Separators.AddRange(New String() {","})
        TokenEdit2.Size = New Size(465, 71)
        TokenEdit2.TabIndex = 9
        ' 
        ' LabelControl3
        ' 
        LabelControl3.Location = New Point(415, 124)
        LabelControl3.Name = "LabelControl3"
        LabelControl3.Size = New Size(34, 13)
        LabelControl3.TabIndex = 10
        LabelControl3.Text = "Groups"
        ' 
        ' LabelControl4
        ' 
        LabelControl4.Location = New Point(412, 73)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Size(31, 13)
        LabelControl4.TabIndex = 11
        LabelControl4.Text = "Rating"
        ' 
        ' cmbParken
        ' 
        cmbParken.Location = New Point(52, 12)
        cmbParken.Name = "cmbParken"
        cmbParken.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        cmbParken.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        cmbParken.Size = New Size(261, 20)
        cmbParken.TabIndex = 12
        ' 
        ' LabelControl5
        ' 
        LabelControl5.Location = New Point(15, 15)
        LabelControl5.Name = "LabelControl5"
        LabelControl5.Size = New Size(21, 13)
        LabelControl5.TabIndex = 13
        LabelControl5.Text = "Park"
        ' 
        ' SimpleButton1
        ' 
        SimpleButton1.Location = New Point(319, 10)
        SimpleButton1.Name = "SimpleButton1"
        SimpleButton1.Size = New Size(75, 23)
        SimpleButton1.TabIndex = 14
        SimpleButton1.Text = "Add Park"
        ' 
        ' btnAfbeeldingToevoegen
        ' 
        btnAfbeeldingToevoegen.Caption = "&Afbeelding toevoegen"
        btnAfbeeldingToevoegen.Id = 34
        btnAfbeeldingToevoegen.Name = "btnAfbeeldingToevoegen"
        ' 
        ' btnAfbeeldingVerwijderen
        ' 
        btnAfbeeldingVerwijderen.Caption = "Afbeelding &verwijderen"
        btnAfbeeldingVerwijderen.Id = 35
        btnAfbeeldingVerwijderen.Name = "btnAfbeeldingVerwijderen"
        ' 
        ' btnAfbeeldingWijzigen
        ' 
        btnAfbeeldingWijzigen.Caption = "Afbeelding &wijzigen"
        btnAfbeeldingWijzigen.Id = 36
        btnAfbeeldingWijzigen.Name = "btnAfbeeldingWijzigen"
        ' 
        ' barDockControlRight
        ' 
        barDockControlRight.CausesValidation = False
        barDockControlRight.Dock = DockStyle.Right
        barDockControlRight.Location = New Point(962, 0)
        barDockControlRight.Manager = BarManager1
        barDockControlRight.Size = New Size(0, 673)
        ' 
        ' BarButtonItem1
        ' 
        BarButtonItem1.Caption = "&Afbeelding toevoegen"
        BarButtonItem1.Id = 34
        BarButtonItem1.Name = "BarButtonItem1"
        ' 
        ' LabelControl6
        ' 
        LabelControl6.Location = New Point(410, 44)
        LabelControl6.Name = "LabelControl6"
        LabelControl6.Size = New Size(27, 13)
        LabelControl6.TabIndex = 20
        LabelControl6.Text = "Naam"
        ' 
        ' TextEdit1
        ' 
        TextEdit1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEdit1.Location = New Point(484, 41)
        TextEdit1.Name = "TextEdit1"
        TextEdit1.Size = New Size(465, 20)
        TextEdit1.TabIndex = 21
        ' 
        ' RatingControl1
        ' 
        RatingControl1.Location = New Point(576, 66)
        RatingControl1.Name = "RatingControl1"
        RatingControl1.Properties.AutoHeight = False
        RatingControl1.Properties.AutoSize = False
        RatingControl1.Properties.FillPrecision = DevExpress.XtraEditors.RatingItemFillPrecision.Exact
        RatingControl1.Properties.ItemCount = 10
        RatingControl1.Rating = 0D
        RatingControl1.Size = New Size(187, 29)
        RatingControl1.TabIndex = 5
        RatingControl1.Text = "RatingControl1"
        ' 
        ' TextEdit2
        ' 
        TextEdit2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEdit2.Location = New Point(484, 70)
        TextEdit2.Name = "TextEdit2"
        TextEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        TextEdit2.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        TextEdit2.Size = New Size(85, 20)
        TextEdit2.TabIndex = 27
        ' 
        ' LabelControl53
        ' 
        LabelControl53.Location = New Point(415, 99)
        LabelControl53.Name = "LabelControl53"
        LabelControl53.Size = New Size(44, 13)
        LabelControl53.TabIndex = 65
        LabelControl53.Text = "Sortering"
        ' 
        ' txtSortOrderRecommended
        ' 
        txtSortOrderRecommended.EditValue = 0D
        txtSortOrderRecommended.Location = New Point(486, 96)
        txtSortOrderRecommended.Name = "txtSortOrderRecommended"
        txtSortOrderRecommended.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True
        txtSortOrderRecommended.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtSortOrderRecommended.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        txtSortOrderRecommended.Size = New Size(56, 20)
        txtSortOrderRecommended.TabIndex = 64
        ' 
        ' frmParkInfo
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(962, 673)
        Controls.Add(LabelControl53)
        Controls.Add(txtSortOrderRecommended)
        Controls.Add(PanelOnlineOmschrijving)
        Controls.Add(btnClose)
        Controls.Add(LabelControl6)
        Controls.Add(TextEdit1)
        Controls.Add(SimpleButton1)
        Controls.Add(LabelControl5)
        Controls.Add(cmbParken)
        Controls.Add(LabelControl4)
        Controls.Add(btnOk)
        Controls.Add(LabelControl3)
        Controls.Add(TokenEdit2)
        Controls.Add(GroupControl2)
        Controls.Add(RatingControl1)
        Controls.Add(XtraTabControl1)
        Controls.Add(barDockControlRight)
        Controls.Add(TextEdit2)
        Controls.Add(barDockControlLeft)
        Controls.Add(BarDockControl1)
        Controls.Add(barDockControlBottom)
        Controls.Add(barDockControlTop)
        IconOptions.SvgImage = My.Resources.svgImages.houses
        Name = "frmParkInfo"
        Text = "Park info"
        CType(GridView1, ComponentModel.ISupportInitialize).EndInit()
        CType(GridView2, ComponentModel.ISupportInitialize).EndInit()
        CType(GridView3, ComponentModel.ISupportInitialize).EndInit()
        tabOnline.ResumeLayout(False)
        CType(tabLandOnline, ComponentModel.ISupportInitialize).EndInit()
        tabLandOnline.ResumeLayout(False)
        tabAfbeeldingen.ResumeLayout(False)
        CType(GridControl1, ComponentModel.ISupportInitialize).EndInit()
        CType(LayoutView1, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemSpinEdit1, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_LayoutViewColumn2, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colId, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_LayoutViewColumn1, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colAccommodatie, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemPictureEdit1, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colAfbeelding, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colNaam, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colBeschrijving, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colAccommodatieRecord, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colValidateWhenSaving, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colIsLoaded, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colIsNew, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colIsDirty, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colTableName, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colProviderName, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colNullExceptionMessage, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colInvalidTypeExceptionMessage, ComponentModel.ISupportInitialize).EndInit()
        CType(layoutViewField_colLengthExceptionMessage, ComponentModel.ISupportInitialize).EndInit()
        CType(LayoutViewCard1, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemImageEdit1, ComponentModel.ISupportInitialize).EndInit()
        CType(GridView4, ComponentModel.ISupportInitialize).EndInit()
        CType(BarManager1, ComponentModel.ISupportInitialize).EndInit()
        CType(GridView5, ComponentModel.ISupportInitialize).EndInit()
        CType(XtraTabControl1, ComponentModel.ISupportInitialize).EndInit()
        XtraTabControl1.ResumeLayout(False)
        CType(PanelOnlineOmschrijving, ComponentModel.ISupportInitialize).EndInit()
        PanelOnlineOmschrijving.ResumeLayout(False)
        PanelOnlineOmschrijving.PerformLayout()
        CType(txtBoekingsinfo.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(txtResortname.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(txtResortlocation.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(txtResortShort.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(txtResortDescription.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(txtResortUsp.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl2, ComponentModel.ISupportInitialize).EndInit()
        GroupControl2.ResumeLayout(False)
        CType(picLogo.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TokenEdit2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(cmbParken.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(RatingControl1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(txtSortOrderRecommended.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabOnline As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabLandOnline As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabLandOnlineOmschrijving As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabAfbeeldingen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents LayoutView1 As DevExpress.XtraGrid.Views.Layout.LayoutView
    Friend WithEvents colOrderNumber As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents layoutViewField_LayoutViewColumn2 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colId As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colId As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewColumn1 As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_LayoutViewColumn1 As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colAccommodatie As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colAccommodatie As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colAfbeelding As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents layoutViewField_colAfbeelding As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colNaam As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colNaam As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colBeschrijving As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colBeschrijving As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colAccommodatieRecord As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colAccommodatieRecord As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colValidateWhenSaving As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colValidateWhenSaving As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colIsLoaded As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colIsLoaded As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colIsNew As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colIsNew As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colIsDirty As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colIsDirty As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colTableName As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colTableName As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colProviderName As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colProviderName As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colNullExceptionMessage As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colNullExceptionMessage As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colInvalidTypeExceptionMessage As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colInvalidTypeExceptionMessage As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents colLengthExceptionMessage As DevExpress.XtraGrid.Columns.LayoutViewColumn
    Friend WithEvents layoutViewField_colLengthExceptionMessage As DevExpress.XtraGrid.Views.Layout.LayoutViewField
    Friend WithEvents LayoutViewCard1 As DevExpress.XtraGrid.Views.Layout.LayoutViewCard
    Friend WithEvents RepositoryItemImageEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemImageEdit
    Friend WithEvents StandaloneBarDockControl2 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents GridView4 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabKenmerken As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridView5 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PanelOnlineOmschrijving As DevExpress.XtraEditors.PanelControl
    Friend WithEvents txtResortShort As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtResortDescription As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lblOmschrijvingLang As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtResortUsp As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lblOmschrijvingKort As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtResortname As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblTitel1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtResortlocation As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents picLogo As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents btnLeegmaken As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnKiesLogo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TokenEdit2 As DevExpress.XtraEditors.TokenEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmbParken As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents btnAfbeeldingToevoegen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAfbeeldingVerwijderen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAfbeeldingWijzigen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnToevoegen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVerwijderen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RatingControl1 As DevExpress.XtraEditors.RatingControl
    Friend WithEvents TextEdit2 As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtBoekingsinfo As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl53 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSortOrderRecommended As DevExpress.XtraEditors.SpinEdit
End Class
