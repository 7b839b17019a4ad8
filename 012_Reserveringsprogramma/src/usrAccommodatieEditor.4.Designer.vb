Partial Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Sub InitializeComponentPart4()
        Dim TimeScaleYear1 As DevExpress.XtraScheduler.TimeScaleYear = New DevExpress.XtraScheduler.TimeScaleYear()
        Dim TimeScaleQuarter1 As DevExpress.XtraScheduler.TimeScaleQuarter = New DevExpress.XtraScheduler.TimeScaleQuarter()
        Dim TimeScaleMonth1 As DevExpress.XtraScheduler.TimeScaleMonth = New DevExpress.XtraScheduler.TimeScaleMonth()
        Dim TimeScaleWeek1 As DevExpress.XtraScheduler.TimeScaleWeek = New DevExpress.XtraScheduler.TimeScaleWeek()
        Dim TimeScaleDay1 As DevExpress.XtraScheduler.TimeScaleDay = New DevExpress.XtraScheduler.TimeScaleDay()
        Dim TimeScaleHour1 As DevExpress.XtraScheduler.TimeScaleHour = New DevExpress.XtraScheduler.TimeScaleHour()
        Dim TimeScale15Minutes1 As DevExpress.XtraScheduler.TimeScale15Minutes = New DevExpress.XtraScheduler.TimeScale15Minutes()
        Dim TimeRuler1 As DevExpress.XtraScheduler.TimeRuler = New DevExpress.XtraScheduler.TimeRuler()
        Dim TableColumnDefinition2 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition3 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableColumnDefinition4 As DevExpress.XtraEditors.TableLayout.TableColumnDefinition = New DevExpress.XtraEditors.TableLayout.TableColumnDefinition()
        Dim TableRowDefinition1 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition2 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableRowDefinition3 As DevExpress.XtraEditors.TableLayout.TableRowDefinition = New DevExpress.XtraEditors.TableLayout.TableRowDefinition()
        Dim TableSpan1 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Dim TableSpan2 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Dim TableSpan3 As DevExpress.XtraEditors.TableLayout.TableSpan = New DevExpress.XtraEditors.TableLayout.TableSpan()
        Dim TileViewItemElement1 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement2 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement3 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrAccommodatieEditor))
        CType(Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).ShowRecurrence = False
        CType(Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).ShowReminder = False
        CType(Me.SchedulerControl2.Views.GanttView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).StartTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        CType(Me.SchedulerControl2.Views.GanttView, DevExpress.XtraScheduler.TimelineView).CellsAutoHeightOptions.AutoHeightMode = DevExpress.XtraScheduler.SchedulerCellAutoHeightMode.Fixed
        CType(Me.SchedulerControl2.Views.GanttView, DevExpress.XtraScheduler.TimelineView).CellsAutoHeightOptions.Enabled = True
        CType(Me.SchedulerControl2.Views.GanttView, DevExpress.XtraScheduler.SchedulerViewBase).ShowMoreButtons = False
        CType(Me.SchedulerControl2.Views.GanttView, DevExpress.XtraScheduler.TimelineView).TimeIndicatorDisplayOptions.Visibility = DevExpress.XtraScheduler.TimeIndicatorVisibility.Never
        CType(Me.SchedulerControl2.Views.MonthView, DevExpress.XtraScheduler.SchedulerViewBase).Enabled = False
        CType(Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).AppointmentAutoHeight = True
        CType(Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).AppointmentHeight = 20
        CType(Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).ContinueArrowDisplayType = DevExpress.XtraScheduler.AppointmentContinueArrowDisplayType.Auto
        CType(Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).EndTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        CType(Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).ShowRecurrence = False
        CType(Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).ShowReminder = False
        CType(Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).SnapToCellsMode = DevExpress.XtraScheduler.AppointmentSnapToCellsMode.Never
        CType(Me.SchedulerControl2.Views.TimelineView.AppointmentDisplayOptions, DevExpress.XtraScheduler.AppointmentDisplayOptions).StartTimeVisibility = DevExpress.XtraScheduler.AppointmentTimeVisibility.Never
        Me.SchedulerControl2.Views.TimelineView.CellsAutoHeightOptions.AutoHeightMode = DevExpress.XtraScheduler.SchedulerCellAutoHeightMode.Fixed
        Me.SchedulerControl2.Views.TimelineView.CellsAutoHeightOptions.Enabled = True
        CType(Me.SchedulerControl2.Views.TimelineView, DevExpress.XtraScheduler.SchedulerViewBase).DisplayName = ""
        CType(Me.SchedulerControl2.Views.TimelineView, DevExpress.XtraScheduler.SchedulerViewBase).NavigationButtonVisibility = DevExpress.XtraScheduler.NavigationButtonVisibility.Never
        CType(Me.SchedulerControl2.Views.TimelineView, DevExpress.XtraScheduler.SchedulerViewBase).ResourcesPerPage = 10
        CType(TimeScaleYear1, DevExpress.XtraScheduler.TimeScale).Enabled = False
        CType(TimeScaleQuarter1, DevExpress.XtraScheduler.TimeScale).Enabled = False
        CType(TimeScaleMonth1, DevExpress.XtraScheduler.TimeScale).Enabled = False
        CType(TimeScaleWeek1, DevExpress.XtraScheduler.TimeScale).Enabled = False
        CType(TimeScaleHour1, DevExpress.XtraScheduler.TimeScale).Enabled = False
        CType(TimeScale15Minutes1, DevExpress.XtraScheduler.TimeScale).Enabled = False
        CType(Me.SchedulerControl2.Views.TimelineView.Scales, DevExpress.XtraScheduler.UserInterfaceObjectCollection(Of DevExpress.XtraScheduler.TimeScale)).Add(TimeScaleYear1)
        CType(Me.SchedulerControl2.Views.TimelineView.Scales, DevExpress.XtraScheduler.UserInterfaceObjectCollection(Of DevExpress.XtraScheduler.TimeScale)).Add(TimeScaleQuarter1)
        CType(Me.SchedulerControl2.Views.TimelineView.Scales, DevExpress.XtraScheduler.UserInterfaceObjectCollection(Of DevExpress.XtraScheduler.TimeScale)).Add(TimeScaleMonth1)
        CType(Me.SchedulerControl2.Views.TimelineView.Scales, DevExpress.XtraScheduler.UserInterfaceObjectCollection(Of DevExpress.XtraScheduler.TimeScale)).Add(TimeScaleWeek1)
        CType(Me.SchedulerControl2.Views.TimelineView.Scales, DevExpress.XtraScheduler.UserInterfaceObjectCollection(Of DevExpress.XtraScheduler.TimeScale)).Add(TimeScaleDay1)
        CType(Me.SchedulerControl2.Views.TimelineView.Scales, DevExpress.XtraScheduler.UserInterfaceObjectCollection(Of DevExpress.XtraScheduler.TimeScale)).Add(TimeScaleHour1)
        CType(Me.SchedulerControl2.Views.TimelineView.Scales, DevExpress.XtraScheduler.UserInterfaceObjectCollection(Of DevExpress.XtraScheduler.TimeScale)).Add(TimeScale15Minutes1)
        CType(Me.SchedulerControl2.Views.TimelineView, DevExpress.XtraScheduler.SchedulerViewBase).ShowMoreButtons = False
        Me.SchedulerControl2.Views.TimelineView.TimelineScrollBarVisible = True
        CType(Me.SchedulerControl2.Views.WeekView, DevExpress.XtraScheduler.SchedulerViewBase).Enabled = False
        CType(Me.SchedulerControl2.Views.WorkWeekView, DevExpress.XtraScheduler.SchedulerViewBase).Enabled = False
        CType(Me.SchedulerControl2.Views.WorkWeekView, DevExpress.XtraScheduler.DayView).TimeRulers.Add(TimeRuler1)
        Me.SchedulerControl2.Views.YearView.UseOptimizedScrolling = False
        Me.tabKosten.Controls.Add(Me.gridAccommodatieKosten)
        Me.tabKosten.Name = "tabKosten"
        Me.tabKosten.Size = New System.Drawing.Size(1295, 551)
        Me.tabKosten.Text = "Kosten"
        '
        'gridAccommodatieKosten
        '
        Me.gridAccommodatieKosten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridAccommodatieKosten.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gridAccommodatieKosten.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gridAccommodatieKosten.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.gridAccommodatieKosten.Location = New System.Drawing.Point(0, 0)
        Me.gridAccommodatieKosten.MainView = Me.GridViewAccommodatieKosten
        Me.gridAccommodatieKosten.MenuManager = Me.BarManager1
        Me.gridAccommodatieKosten.Name = "gridAccommodatieKosten"
        Me.gridAccommodatieKosten.Size = New System.Drawing.Size(1295, 551)
        Me.gridAccommodatieKosten.TabIndex = 0
        Me.gridAccommodatieKosten.UseEmbeddedNavigator = True
        Me.gridAccommodatieKosten.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAccommodatieKosten})
        '
        'GridViewAccommodatieKosten
        '
        Me.GridViewAccommodatieKosten.DetailHeight = 239
        Me.GridViewAccommodatieKosten.FixedLineWidth = 1
        Me.GridViewAccommodatieKosten.GridControl = Me.gridAccommodatieKosten
        Me.GridViewAccommodatieKosten.Name = "GridViewAccommodatieKosten"
        Me.GridViewAccommodatieKosten.NewItemRowText = "Kosten toevoegen"
        Me.GridViewAccommodatieKosten.OptionsCustomization.AllowGroup = False
        Me.GridViewAccommodatieKosten.OptionsView.ColumnAutoWidth = False
        Me.GridViewAccommodatieKosten.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewAccommodatieKosten.OptionsView.ShowGroupPanel = False
        '
        'tabKenmerken
        '
        Me.tabKenmerken.AutoScroll = True
        Me.tabKenmerken.Name = "tabKenmerken"
        Me.tabKenmerken.Size = New System.Drawing.Size(1295, 551)
        Me.tabKenmerken.Text = "Kenmerken"
        '
        'tabAfbeeldingen
        '
        Me.tabAfbeeldingen.Controls.Add(Me.GridControl1)
        Me.tabAfbeeldingen.Controls.Add(Me.StandaloneBarDockControl2)
        Me.tabAfbeeldingen.Name = "tabAfbeeldingen"
        Me.tabAfbeeldingen.Size = New System.Drawing.Size(1295, 551)
        Me.tabAfbeeldingen.Text = "Afbeeldingen"
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.AccommodatieAfbeeldingBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControl1.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControl1.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControl1.Location = New System.Drawing.Point(0, 23)
        Me.GridControl1.MainView = Me.TileView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageEdit1, Me.RepositoryItemPictureEdit1, Me.RepositoryItemSpinEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(1295, 528)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.TileView1})
        '
        'AccommodatieAfbeeldingBindingSource
        '
        Me.AccommodatieAfbeeldingBindingSource.DataSource = GetType(Garrofen.Data.Models.AccommodatieAfbeelding)
        '
        'TileView1
        '
        Me.TileView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colOrderNumber, Me.colId, Me.LayoutViewColumn1, Me.colAccommodatie, Me.colAfbeelding, Me.colNaam, Me.colBeschrijving, Me.colAccommodatieRecord, Me.colValidateWhenSaving, Me.colIsLoaded, Me.colIsNew, Me.colIsDirty, Me.colTableName, Me.colProviderName, Me.colNullExceptionMessage, Me.colInvalidTypeExceptionMessage, Me.colLengthExceptionMessage})
        Me.TileView1.DetailHeight = 239
        Me.TileView1.GridControl = Me.GridControl1
        Me.TileView1.Name = "TileView1"
        Me.TileView1.OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Tile.TileViewEditingMode.EditForm
        Me.TileView1.OptionsDragDrop.AllowDrag = True
        Me.TileView1.OptionsEditForm.EditFormColumnCount = 1
        Me.TileView1.OptionsTiles.ItemSize = New System.Drawing.Size(476, 270)
        Me.TileView1.OptionsTiles.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TileView1.OptionsTiles.RowCount = 0
        Me.TileView1.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colOrderNumber, DevExpress.Data.ColumnSortOrder.Ascending)})
        TableColumnDefinition2.Length.Value = 75.0R
        TableColumnDefinition3.Length.Value = 74.0R
        TableColumnDefinition4.Length.Value = 75.0R
        Me.TileView1.TileColumns.Add(TableColumnDefinition2)
        Me.TileView1.TileColumns.Add(TableColumnDefinition3)
        Me.TileView1.TileColumns.Add(TableColumnDefinition4)
        TableRowDefinition1.Length.Value = 32.0R
        TableRowDefinition2.Length.Value = 37.0R
        TableRowDefinition3.Length.Value = 183.0R
        Me.TileView1.TileRows.Add(TableRowDefinition1)
        Me.TileView1.TileRows.Add(TableRowDefinition2)
        Me.TileView1.TileRows.Add(TableRowDefinition3)
        TableSpan1.ColumnSpan = 3
        TableSpan2.ColumnSpan = 3
        TableSpan2.RowIndex = 1
        TableSpan3.ColumnSpan = 3
        TableSpan3.RowIndex = 2
        Me.TileView1.TileSpans.Add(TableSpan1)
        Me.TileView1.TileSpans.Add(TableSpan2)
        Me.TileView1.TileSpans.Add(TableSpan3)
        TileViewItemElement1.Column = Me.colNaam
        TileViewItemElement1.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement1.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TileViewItemElement1.Text = "colNaam"
        TileViewItemElement1.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement2.Column = Me.colBeschrijving
        TileViewItemElement2.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement2.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TileViewItemElement2.RowIndex = 1
        TileViewItemElement2.Text = "colBeschrijving"
        TileViewItemElement2.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement3.Column = Me.colAfbeelding
        TileViewItemElement3.ImageOptions.ImageAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement3.ImageOptions.ImageScaleMode = DevExpress.XtraEditors.TileItemImageScaleMode.Squeeze
        TileViewItemElement3.RowIndex = 2
        TileViewItemElement3.Text = "colAfbeelding"
        TileViewItemElement3.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        Me.TileView1.TileTemplate.Add(TileViewItemElement1)
        Me.TileView1.TileTemplate.Add(TileViewItemElement2)
        Me.TileView1.TileTemplate.Add(TileViewItemElement3)
        '
        'colOrderNumber
        '
        Me.colOrderNumber.Caption = "Volgordenummer"
        Me.colOrderNumber.ColumnEdit = Me.RepositoryItemSpinEdit1
        Me.colOrderNumber.DisplayFormat.FormatString = "##0"
        Me.colOrderNumber.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colOrderNumber.FieldName = "OrderNumber"
        Me.colOrderNumber.MinWidth = 13
        Me.colOrderNumber.Name = "colOrderNumber"
        Me.colOrderNumber.Visible = True
        Me.colOrderNumber.VisibleIndex = 0
        Me.colOrderNumber.Width = 50
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'colId
        '
        Me.colId.FieldName = "ID"
        Me.colId.MinWidth = 13
        Me.colId.Name = "colId"
        Me.colId.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colId.Visible = True
        Me.colId.VisibleIndex = 1
        Me.colId.Width = 50
        '
        'LayoutViewColumn1
        '
        Me.LayoutViewColumn1.Caption = "LayoutViewColumn1"
        Me.LayoutViewColumn1.MinWidth = 13
        Me.LayoutViewColumn1.Name = "LayoutViewColumn1"
        Me.LayoutViewColumn1.Visible = True
        Me.LayoutViewColumn1.VisibleIndex = 2
        Me.LayoutViewColumn1.Width = 50
        '
        'colAccommodatie
        '
        Me.colAccommodatie.FieldName = "Accommodatie"
        Me.colAccommodatie.MinWidth = 13
        Me.colAccommodatie.Name = "colAccommodatie"
        Me.colAccommodatie.OptionsEditForm.StartNewRow = True
        Me.colAccommodatie.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colAccommodatie.Visible = True
        Me.colAccommodatie.VisibleIndex = 3
        Me.colAccommodatie.Width = 50
        '
        'colAccommodatieRecord
        '
        Me.colAccommodatieRecord.FieldName = "AccommodatieRecord"
        Me.colAccommodatieRecord.MinWidth = 13
        Me.colAccommodatieRecord.Name = "colAccommodatieRecord"
        Me.colAccommodatieRecord.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colAccommodatieRecord.Visible = True
        Me.colAccommodatieRecord.VisibleIndex = 7
        Me.colAccommodatieRecord.Width = 50
        '
        'colValidateWhenSaving
        '
        Me.colValidateWhenSaving.FieldName = "ValidateWhenSaving"
        Me.colValidateWhenSaving.MinWidth = 13
        Me.colValidateWhenSaving.Name = "colValidateWhenSaving"
        Me.colValidateWhenSaving.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colValidateWhenSaving.Visible = True
        Me.colValidateWhenSaving.VisibleIndex = 8
        Me.colValidateWhenSaving.Width = 50
        '
        'colIsLoaded
        '
        Me.colIsLoaded.FieldName = "IsLoaded"
        Me.colIsLoaded.MinWidth = 13
        Me.colIsLoaded.Name = "colIsLoaded"
        Me.colIsLoaded.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIsLoaded.Visible = True
        Me.colIsLoaded.VisibleIndex = 9
        Me.colIsLoaded.Width = 50
        '
        'colIsNew
        '
        Me.colIsNew.FieldName = "IsNew"
        Me.colIsNew.MinWidth = 13
        Me.colIsNew.Name = "colIsNew"
        Me.colIsNew.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIsNew.Visible = True
        Me.colIsNew.VisibleIndex = 10
        Me.colIsNew.Width = 50
        '
        'colIsDirty
        '
        Me.colIsDirty.FieldName = "IsDirty"
        Me.colIsDirty.MinWidth = 13
        Me.colIsDirty.Name = "colIsDirty"
        Me.colIsDirty.OptionsColumn.ReadOnly = True
        Me.colIsDirty.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIsDirty.Visible = True
        Me.colIsDirty.VisibleIndex = 11
        Me.colIsDirty.Width = 50
        '
        'colTableName
        '
        Me.colTableName.FieldName = "TableName"
        Me.colTableName.MinWidth = 13
        Me.colTableName.Name = "colTableName"
        Me.colTableName.OptionsColumn.ReadOnly = True
        Me.colTableName.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTableName.Visible = True
        Me.colTableName.VisibleIndex = 12
        Me.colTableName.Width = 50
        '
        'colProviderName
        '
        Me.colProviderName.FieldName = "ProviderName"
        Me.colProviderName.MinWidth = 13
        Me.colProviderName.Name = "colProviderName"
        Me.colProviderName.OptionsColumn.ReadOnly = True
        Me.colProviderName.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colProviderName.Visible = True
        Me.colProviderName.VisibleIndex = 13
        Me.colProviderName.Width = 50
        '
        'colNullExceptionMessage
        '
        Me.colNullExceptionMessage.FieldName = "NullExceptionMessage"
        Me.colNullExceptionMessage.MinWidth = 13
        Me.colNullExceptionMessage.Name = "colNullExceptionMessage"
        Me.colNullExceptionMessage.OptionsColumn.ReadOnly = True
        Me.colNullExceptionMessage.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNullExceptionMessage.Visible = True
        Me.colNullExceptionMessage.VisibleIndex = 14
        Me.colNullExceptionMessage.Width = 50
        '
        'colInvalidTypeExceptionMessage
        '
        Me.colInvalidTypeExceptionMessage.FieldName = "InvalidTypeExceptionMessage"
        Me.colInvalidTypeExceptionMessage.MinWidth = 13
        Me.colInvalidTypeExceptionMessage.Name = "colInvalidTypeExceptionMessage"
        Me.colInvalidTypeExceptionMessage.OptionsColumn.ReadOnly = True
        Me.colInvalidTypeExceptionMessage.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colInvalidTypeExceptionMessage.Visible = True
        Me.colInvalidTypeExceptionMessage.VisibleIndex = 15
        Me.colInvalidTypeExceptionMessage.Width = 50
        '
        'colLengthExceptionMessage
        '
        Me.colLengthExceptionMessage.FieldName = "LengthExceptionMessage"
        Me.colLengthExceptionMessage.MinWidth = 13
        Me.colLengthExceptionMessage.Name = "colLengthExceptionMessage"
        Me.colLengthExceptionMessage.OptionsColumn.ReadOnly = True
        Me.colLengthExceptionMessage.OptionsEditForm.Visible = DevExpress.Utils.DefaultBoolean.[False]
        Me.colLengthExceptionMessage.Visible = True
        Me.colLengthExceptionMessage.VisibleIndex = 16
        Me.colLengthExceptionMessage.Width = 50
        '
        'RepositoryItemImageEdit1
        '
        Me.RepositoryItemImageEdit1.AutoHeight = False
        Me.RepositoryItemImageEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageEdit1.Name = "RepositoryItemImageEdit1"
        '
        'tabOnline
        '
        Me.tabOnline.Controls.Add(Me.tabLandOnline)
        Me.tabOnline.Name = "tabOnline"
        Me.tabOnline.Size = New System.Drawing.Size(1295, 551)
        Me.tabOnline.Text = "Online beschrijving"
        '
        'tabLandOnline
        '
        Me.tabLandOnline.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabLandOnline.Location = New System.Drawing.Point(13, 12)
        Me.tabLandOnline.Name = "tabLandOnline"
        Me.tabLandOnline.SelectedTabPage = Me.tabLandOnlineOmschrijving
        Me.tabLandOnline.Size = New System.Drawing.Size(934, 527)
        Me.tabLandOnline.TabIndex = 0
        Me.tabLandOnline.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabLandOnlineOmschrijving})
        '
        'tabLandOnlineOmschrijving
        '
        Me.tabLandOnlineOmschrijving.Name = "tabLandOnlineOmschrijving"
        Me.tabLandOnlineOmschrijving.Size = New System.Drawing.Size(932, 502)
        Me.tabLandOnlineOmschrijving.Text = "Nederland"
        '
        'tabKamers
        '
        Me.tabKamers.Controls.Add(Me.GridControlBedtypes2)
        Me.tabKamers.Controls.Add(Me.cmbRoomType)
        Me.tabKamers.Controls.Add(Me.searchKenmerkenRoom)
        Me.tabKamers.Controls.Add(Me.pnlRoomFacilities)
        Me.tabKamers.Controls.Add(Me.btnAddRoom)
        Me.tabKamers.Controls.Add(Me.tabcontrolrooms)
        Me.tabKamers.Name = "tabKamers"
        Me.tabKamers.Size = New System.Drawing.Size(1295, 551)
        Me.tabKamers.Text = "Indeling"
        '
        'GridControlBedtypes2
        '
        Me.GridControlBedtypes2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlBedtypes2.Location = New System.Drawing.Point(430, 132)
        Me.GridControlBedtypes2.MainView = Me.GridViewBedtypes2
        Me.GridControlBedtypes2.MenuManager = Me.BarManager1
        Me.GridControlBedtypes2.Name = "GridControlBedtypes2"
        Me.GridControlBedtypes2.Size = New System.Drawing.Size(840, 400)
        Me.GridControlBedtypes2.TabIndex = 55
        Me.GridControlBedtypes2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewBedtypes2})
        '
        'GridViewBedtypes2
        '
        Me.GridViewBedtypes2.DetailHeight = 239
        Me.GridViewBedtypes2.FixedLineWidth = 1
        Me.GridViewBedtypes2.GridControl = Me.GridControlBedtypes2
        Me.GridViewBedtypes2.Name = "GridViewBedtypes2"
        Me.GridViewBedtypes2.OptionsCustomization.AllowGroup = False
        Me.GridViewBedtypes2.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewBedtypes2.OptionsView.ColumnAutoWidth = False
        Me.GridViewBedtypes2.OptionsView.ShowGroupPanel = False
        '
        'cmbRoomType
        '
        Me.cmbRoomType.Location = New System.Drawing.Point(29, 78)
        Me.cmbRoomType.Name = "cmbRoomType"
        Me.cmbRoomType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbRoomType.Properties.NullText = "Kamertype"
        Me.cmbRoomType.Size = New System.Drawing.Size(268, 20)
        Me.cmbRoomType.TabIndex = 54
        '
        'searchKenmerkenRoom
        '
        Me.searchKenmerkenRoom.Location = New System.Drawing.Point(29, 106)
        Me.searchKenmerkenRoom.MenuManager = Me.BarManager1
        Me.searchKenmerkenRoom.Name = "searchKenmerkenRoom"
        Me.searchKenmerkenRoom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.searchKenmerkenRoom.Properties.NullText = "Kenmerk toevoegen..."
        Me.searchKenmerkenRoom.Properties.NullValuePrompt = "Kenmerk toevoegen..."
        Me.searchKenmerkenRoom.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.searchKenmerkenRoom.Size = New System.Drawing.Size(268, 20)
        Me.searchKenmerkenRoom.TabIndex = 0
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'pnlRoomFacilities
        '
        Me.pnlRoomFacilities.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlRoomFacilities.Location = New System.Drawing.Point(25, 131)
        Me.pnlRoomFacilities.Name = "pnlRoomFacilities"
        Me.pnlRoomFacilities.Size = New System.Drawing.Size(400, 403)
        Me.pnlRoomFacilities.TabIndex = 0
        '
        'btnAddRoom
        '
        Me.btnAddRoom.ImageOptions.SvgImage = My.Resources.svgImages.add
        Me.btnAddRoom.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.btnAddRoom.Location = New System.Drawing.Point(21, 16)
        Me.btnAddRoom.Name = "btnAddRoom"
        Me.btnAddRoom.Size = New System.Drawing.Size(120, 23)
        Me.btnAddRoom.TabIndex = 1
        Me.btnAddRoom.Text = "Kamer toevoegen"
        '
        'tabcontrolrooms
        '
        Me.tabcontrolrooms.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabcontrolrooms.ClosePageButtonShowMode = DevExpress.XtraTab.ClosePageButtonShowMode.InAllTabPageHeaders
        EditorButtonImageOptions3.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftTop
        EditorButtonImageOptions3.SvgImage = My.Resources.svgImages.add
        EditorButtonImageOptions3.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.tabcontrolrooms.CustomHeaderButtons.AddRange(New DevExpress.XtraTab.Buttons.CustomHeaderButton() {New DevExpress.XtraTab.Buttons.CustomHeaderButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Kamer toevoegen", -1, True, True, EditorButtonImageOptions3, SerializableAppearanceObject3, "", Nothing, Nothing)})
        Me.tabcontrolrooms.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Horizontal
        Me.tabcontrolrooms.Location = New System.Drawing.Point(21, 45)
        Me.tabcontrolrooms.Name = "tabcontrolrooms"
        Me.tabcontrolrooms.Size = New System.Drawing.Size(1258, 493)
        Me.tabcontrolrooms.TabIndex = 0
        '
        'tabOrders
        '
        Me.tabOrders.Controls.Add(Me.gridHistorie)
        Me.tabOrders.Name = "tabOrders"
        Me.tabOrders.Size = New System.Drawing.Size(1295, 551)
        Me.tabOrders.Text = "Orders && Facturen"
        '
        'gridHistorie
        '
        Me.gridHistorie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridHistorie.Location = New System.Drawing.Point(0, 0)
        Me.gridHistorie.MainView = Me.GridViewHistorie
        Me.gridHistorie.MenuManager = Me.BarManager1
        Me.gridHistorie.Name = "gridHistorie"
        Me.gridHistorie.Size = New System.Drawing.Size(1295, 551)
        Me.gridHistorie.TabIndex = 1
        Me.gridHistorie.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewHistorie})
        '
        'GridViewHistorie
        '
        Me.GridViewHistorie.DetailHeight = 239
        Me.GridViewHistorie.FixedLineWidth = 1
        Me.GridViewHistorie.GridControl = Me.gridHistorie
        Me.GridViewHistorie.Name = "GridViewHistorie"
        Me.GridViewHistorie.OptionsBehavior.Editable = False
        Me.GridViewHistorie.OptionsBehavior.ReadOnly = True
        Me.GridViewHistorie.OptionsCustomization.AllowGroup = False
        Me.GridViewHistorie.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewHistorie.OptionsView.ColumnAutoWidth = False
        Me.GridViewHistorie.OptionsView.ShowGroupPanel = False
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Controls.Add(Me.btnUitvinken)
        Me.XtraTabPage5.Controls.Add(Me.btnAanvinken)
        Me.XtraTabPage5.Controls.Add(Me.LabelControl25)
        Me.XtraTabPage5.Controls.Add(Me.GridControlAccommodaties)
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(1295, 551)
        Me.XtraTabPage5.Text = "Gekoppelde accommodaties"
        '
        'btnUitvinken
        '
        Me.btnUitvinken.Location = New System.Drawing.Point(214, 3)
        Me.btnUitvinken.Name = "btnUitvinken"
        Me.btnUitvinken.Size = New System.Drawing.Size(89, 28)
        Me.btnUitvinken.TabIndex = 11
        Me.btnUitvinken.Text = "Uitvinken"
        '
        'btnAanvinken
        '
        Me.btnAanvinken.Location = New System.Drawing.Point(118, 3)
        Me.btnAanvinken.Name = "btnAanvinken"
        Me.btnAanvinken.Size = New System.Drawing.Size(89, 28)
        Me.btnAanvinken.TabIndex = 10
        Me.btnAanvinken.Text = "Aanvinken"
        '
        'LabelControl25
        '
        Me.LabelControl25.Location = New System.Drawing.Point(15, 8)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(97, 13)
        Me.LabelControl25.TabIndex = 9
        Me.LabelControl25.Text = "Geselecteerde rijen:"
        '
        'GridControlAccommodaties
        '
        Me.GridControlAccommodaties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlAccommodaties.Location = New System.Drawing.Point(3, 37)
        Me.GridControlAccommodaties.MainView = Me.GridViewAccommodaties
        Me.GridControlAccommodaties.Name = "GridControlAccommodaties"
        Me.GridControlAccommodaties.Size = New System.Drawing.Size(1289, 511)
        Me.GridControlAccommodaties.TabIndex = 8
        Me.GridControlAccommodaties.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAccommodaties})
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
        'tabAccommodatieExtra
        '
        Me.tabAccommodatieExtra.Controls.Add(Me.GridControlEindafrekeningRegels)
        Me.tabAccommodatieExtra.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabAccommodatieExtra.Name = "tabAccommodatieExtra"
        Me.tabAccommodatieExtra.Size = New System.Drawing.Size(1295, 551)
        Me.tabAccommodatieExtra.Text = "Extra eindafrekening regels"
        '
        'GridControlEindafrekeningRegels
        '
        Me.GridControlEindafrekeningRegels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlEindafrekeningRegels.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControlEindafrekeningRegels.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControlEindafrekeningRegels.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControlEindafrekeningRegels.Location = New System.Drawing.Point(0, 0)
        Me.GridControlEindafrekeningRegels.MainView = Me.GridViewEindafrekeningRegels
        Me.GridControlEindafrekeningRegels.MenuManager = Me.BarManager1
        Me.GridControlEindafrekeningRegels.Name = "GridControlEindafrekeningRegels"
        Me.GridControlEindafrekeningRegels.Size = New System.Drawing.Size(1295, 551)
        Me.GridControlEindafrekeningRegels.TabIndex = 1
        Me.GridControlEindafrekeningRegels.UseEmbeddedNavigator = True
        Me.GridControlEindafrekeningRegels.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewEindafrekeningRegels})
        '
        'GridViewEindafrekeningRegels
        '
        Me.GridViewEindafrekeningRegels.DetailHeight = 239
        Me.GridViewEindafrekeningRegels.FixedLineWidth = 1
        Me.GridViewEindafrekeningRegels.GridControl = Me.GridControlEindafrekeningRegels
        Me.GridViewEindafrekeningRegels.Name = "GridViewEindafrekeningRegels"
        Me.GridViewEindafrekeningRegels.NewItemRowText = "Kosten toevoegen"
        Me.GridViewEindafrekeningRegels.OptionsCustomization.AllowGroup = False
        Me.GridViewEindafrekeningRegels.OptionsView.ColumnAutoWidth = False
        Me.GridViewEindafrekeningRegels.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewEindafrekeningRegels.OptionsView.ShowGroupPanel = False
        '
        'tabcommissionagreements
        '
        Me.tabcommissionagreements.Controls.Add(Me.GridControl2)
        Me.tabcommissionagreements.Name = "tabcommissionagreements"
        Me.tabcommissionagreements.Size = New System.Drawing.Size(1295, 551)
        Me.tabcommissionagreements.Text = "Commissie afspraken"
        '
        'GroupAccommodatie
        '
        Me.GroupAccommodatie.Controls.Add(Me.chkBeschikbaarInEigenarenomgeving)
        Me.GroupAccommodatie.Controls.Add(Me.SimpleButton1)
        Me.GroupAccommodatie.Controls.Add(Me.PanelOnlineOmschrijving)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl16)
        Me.GroupAccommodatie.Controls.Add(Me.txtHuisdierenMax)
        Me.GroupAccommodatie.Controls.Add(Me.chkHuisdieren)
        Me.GroupAccommodatie.Controls.Add(Me.lblEigenaar)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl5)
        Me.GroupAccommodatie.Controls.Add(Me.txtMaxAantalPersonen)
        Me.GroupAccommodatie.Controls.Add(Me.lblMinaantalPersonen)
        Me.GroupAccommodatie.Controls.Add(Me.txtNaam)
        Me.GroupAccommodatie.Controls.Add(Me.LabelNaam)
        Me.GroupAccommodatie.Controls.Add(Me.txtMinAantalPersonen)
        Me.GroupAccommodatie.Controls.Add(Me.txtCode)
        Me.GroupAccommodatie.Controls.Add(Me.cmbEigenaar)
        Me.GroupAccommodatie.Location = New System.Drawing.Point(3, 3)
        Me.GroupAccommodatie.Name = "GroupAccommodatie"
        Me.GroupAccommodatie.Size = New System.Drawing.Size(377, 191)
        Me.GroupAccommodatie.TabIndex = 0
        Me.GroupAccommodatie.Text = "Accommodatie"
        '
        'chkBeschikbaarInEigenarenomgeving
        '
        Me.chkBeschikbaarInEigenarenomgeving.Location = New System.Drawing.Point(149, 166)
        Me.chkBeschikbaarInEigenarenomgeving.MenuManager = Me.BarManager1
        Me.chkBeschikbaarInEigenarenomgeving.Name = "chkBeschikbaarInEigenarenomgeving"
        Me.chkBeschikbaarInEigenarenomgeving.Properties.Caption = "Beschikbaar in eigenarenomgeving"
        Me.chkBeschikbaarInEigenarenomgeving.Size = New System.Drawing.Size(217, 20)
        Me.chkBeschikbaarInEigenarenomgeving.TabIndex = 25
        '
        'SimpleButton1
        '
        Me.SimpleButton1.ImageOptions.SvgImage = CType(resources.GetObject("SimpleButton1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.SimpleButton1.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.SimpleButton1.Location = New System.Drawing.Point(330, 138)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(20, 20)
        Me.SimpleButton1.TabIndex = 24
        '
        'PanelOnlineOmschrijving
        '
        Me.PanelOnlineOmschrijving.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelOnlineOmschrijving.Controls.Add(Me.OnlineOmschrijving)
        Me.PanelOnlineOmschrijving.Location = New System.Drawing.Point(372, 12)
        Me.PanelOnlineOmschrijving.Name = "PanelOnlineOmschrijving"
        Me.PanelOnlineOmschrijving.Size = New System.Drawing.Size(569, 321)
        Me.PanelOnlineOmschrijving.TabIndex = 4
        '
        'OnlineOmschrijving
        '
        Me.OnlineOmschrijving.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OnlineOmschrijving.Location = New System.Drawing.Point(0, 0)
        Me.OnlineOmschrijving.Margin = New System.Windows.Forms.Padding(4)
        Me.OnlineOmschrijving.Name = "OnlineOmschrijving"
        Me.OnlineOmschrijving.Size = New System.Drawing.Size(569, 321)
        Me.OnlineOmschrijving.TabIndex = 0
        '
        'LabelControl16
        '
        Me.LabelControl16.Location = New System.Drawing.Point(224, 113)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl16.TabIndex = 23
        Me.LabelControl16.Text = "max:"
        '
        'txtHuisdierenMax
        '
        Me.txtHuisdierenMax.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHuisdierenMax.Enabled = False
        Me.txtHuisdierenMax.Location = New System.Drawing.Point(254, 110)
        Me.txtHuisdierenMax.Name = "txtHuisdierenMax"
        Me.txtHuisdierenMax.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtHuisdierenMax.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtHuisdierenMax.Properties.Mask.EditMask = "[0-9]+"
        Me.txtHuisdierenMax.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtHuisdierenMax.Size = New System.Drawing.Size(52, 20)
        Me.txtHuisdierenMax.TabIndex = 22
        '
        'chkHuisdieren
        '
        Me.chkHuisdieren.Location = New System.Drawing.Point(151, 110)
        Me.chkHuisdieren.MenuManager = Me.BarManager1
        Me.chkHuisdieren.Name = "chkHuisdieren"
        Me.chkHuisdieren.Properties.Caption = "Huisdieren"
        Me.chkHuisdieren.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.chkHuisdieren.Size = New System.Drawing.Size(107, 20)
        Me.chkHuisdieren.TabIndex = 21
        '
        'lblEigenaar
        '
        Me.lblEigenaar.Location = New System.Drawing.Point(18, 141)
        Me.lblEigenaar.Name = "lblEigenaar"
        Me.lblEigenaar.Size = New System.Drawing.Size(46, 13)
        Me.lblEigenaar.TabIndex = 18
        Me.lblEigenaar.Text = "Eigenaar:"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(210, 61)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl5.TabIndex = 5
        Me.LabelControl5.Text = "Max:"
        '
        'txtMaxAantalPersonen
        '
        Me.txtMaxAantalPersonen.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMaxAantalPersonen.Location = New System.Drawing.Point(240, 58)
        Me.txtMaxAantalPersonen.Name = "txtMaxAantalPersonen"
        Me.txtMaxAantalPersonen.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMaxAantalPersonen.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtMaxAantalPersonen.Properties.Mask.EditMask = "[0-9]+"
        Me.txtMaxAantalPersonen.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtMaxAantalPersonen.Size = New System.Drawing.Size(52, 20)
        Me.txtMaxAantalPersonen.TabIndex = 4
        '
        'lblMinaantalPersonen
        '
        Me.lblMinaantalPersonen.Location = New System.Drawing.Point(15, 61)
        Me.lblMinaantalPersonen.Name = "lblMinaantalPersonen"
        Me.lblMinaantalPersonen.Size = New System.Drawing.Size(105, 13)
        Me.lblMinaantalPersonen.TabIndex = 2
        Me.lblMinaantalPersonen.Text = "Min. aantal personen:"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(151, 32)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNaam.Size = New System.Drawing.Size(153, 20)
        Me.txtNaam.TabIndex = 1
        '
        'LabelNaam
        '
        Me.LabelNaam.Location = New System.Drawing.Point(15, 33)
        Me.LabelNaam.Name = "LabelNaam"
        Me.LabelNaam.Size = New System.Drawing.Size(45, 13)
        Me.LabelNaam.TabIndex = 0
        Me.LabelNaam.Text = "Naam/nr:"
        '
        'txtMinAantalPersonen
        '
        Me.txtMinAantalPersonen.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinAantalPersonen.Location = New System.Drawing.Point(151, 58)
        Me.txtMinAantalPersonen.Name = "txtMinAantalPersonen"
        Me.txtMinAantalPersonen.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinAantalPersonen.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtMinAantalPersonen.Properties.Mask.EditMask = "[0-9]+"
        Me.txtMinAantalPersonen.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtMinAantalPersonen.Size = New System.Drawing.Size(48, 20)
        Me.txtMinAantalPersonen.TabIndex = 3
        '
        'txtCode
        '
        Me.txtCode.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCode.Location = New System.Drawing.Point(310, 32)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
    End Sub

End Class
