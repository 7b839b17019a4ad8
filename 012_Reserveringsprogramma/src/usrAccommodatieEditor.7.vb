' Edits one accommodation in a DevExpress user control: it removes agreements, edits the features
' and type of the room shown in the selected room tab, fills the VAT and cost grids, toggles
' linked accommodations and shows SEO texts for the selected country tab. User edits go to
' `_controller` methods such as AddRoomFeature, WijzigRoomType, WijzigLand and WijzigAccommodatie.
' `SetActiveRoom` and `SetSeoActiveTab` fill the editors while `varInViewUpdate` is True, so the
' change handlers that check it do not write those values back. Room tab pages carry their
' `AccommodationRoom` in `Tag`, and SEO tab pages carry a country number there. With `Option
' Compare Text`, the `=` and `Select Case` string tests on field names ignore case.
Option Compare Text

Imports Garrofen.Reserveringsprogramma.Controllers
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Data.Models
Imports Garrofen.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Garrofen.Data.Models.Accommodatie, ViewUpdateArgs)
    Implements IObserver(Of List(Of Garrofen.Data.Models.Taal), ViewUpdateArgs)

    'Om eindeloze lussen te voorkomen kan er geen update via dit View op de ViewModel
    '(de DataSource van Me._controller) plaatsvinden zolang deze variabele op True staat.

    Private Sub GridControl2_ProcessGridKey(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridControl2.ProcessGridKey
        ' Delete in this grid runs the same removal as the navigator's Remove button, and Handled
        ' marks the key as processed here.
        If e.KeyCode = Keys.Delete Then
            RemoveSelectedAgreements()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The Remove button is routed through RemoveSelectedAgreements, so the controller performs the
    ''' removal.
    ''' </summary>
    Private Sub GridControl2_EmbeddedNavigator_ButtonClick(sender As Object, e As DevExpress.XtraEditors.NavigatorButtonClickEventArgs)
        If e.Button.ButtonType = DevExpress.XtraEditors.NavigatorButtonType.Remove Then
            RemoveSelectedAgreements()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Acts only when no cell editor is open in GridView1. Each selected view row handle is
    ''' converted to its data source index before it goes to the controller, because row handles
    ''' follow the grid's sorting and filtering while data source indexes follow the underlying
    ''' list.
    ''' </summary>
    Private Sub RemoveSelectedAgreements()
        If GridView1.ActiveEditor Is Nothing Then
            Dim selectedRows As Integer() = GridView1.GetSelectedRows()
            For Each rowHandle As Integer In selectedRows
                _controller.RemoveAgreement(GridView1.ViewRowHandleToDataSourceIndex(rowHandle))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds the feature picked in the lookup to the room in the selected tab. It skips while the
    ''' view is being filled, when no room tab is selected, or when the lookup is cleared.
    ''' </summary>
    Private Sub searchKenmerkenRoom_EditValueChanged(sender As Object, e As EventArgs) Handles searchKenmerkenRoom.EditValueChanged
        If Me.varInViewUpdate Then Return
        If Me.tabcontrolrooms.SelectedTabPage Is Nothing OrElse Me.tabcontrolrooms.SelectedTabPage.Tag Is Nothing Then Return
        If Me.searchKenmerkenRoom.EditValue Is Nothing Then Return

        Dim varRoom As AccommodationRoom = CType(Me.tabcontrolrooms.SelectedTabPage.Tag, AccommodationRoom)
        ' Looks the feature up by ID in the full feature list for this accommodation's object
        ' flag, taking the first match, or Nothing if none matches.
        Dim varKenmerk As Kenmerk = KenmerkenLijstController.InstanceGet().FetchAll(Me._controller.Accommomodatie.IsObject, False).Where(Function(k) k.ID = CType(Me.searchKenmerkenRoom.EditValue, Integer)).FirstOrDefault
        Me._controller.AddRoomFeature(varRoom, varKenmerk)

        'Update searchlookupedit
        Me.SearchLookUpEdit1View.RefreshData()
        ' RefreshData makes CustomRowFilter run again, so the feature just added drops out of the
        ' list; ExpandAllGroups reopens the groups afterwards.
        Me.SearchLookUpEdit1View.ExpandAllGroups()
        ' Clearing the lookup raises EditValueChanged again, but that call stops at the Nothing
        ' check above, so it adds nothing.
        Me.searchKenmerkenRoom.EditValue = Nothing
    End Sub

    ''' <summary>
    ''' Sends the new room type for the tab's room to the controller. The `varInViewUpdate` check
    ''' stops the assignment in SetActiveRoom from being written back.
    ''' </summary>
    Private Sub cmbRoomType_EditValueChanged(sender As Object, e As EventArgs) Handles cmbRoomType.EditValueChanged
        If Me.varInViewUpdate Then Return
        If Me.tabcontrolrooms.SelectedTabPage Is Nothing OrElse Me.tabcontrolrooms.SelectedTabPage.Tag Is Nothing Then Return

        Dim varRoom As AccommodationRoom = CType(Me.tabcontrolrooms.SelectedTabPage.Tag, AccommodationRoom)
        Me._controller.WijzigRoomType(varRoom, CType(Me.cmbRoomType.EditValue, AccommodationRoomType))
    End Sub

    ''' <summary>
    ''' Hides features the current room already has. For example, if the room has a feature with
    ''' KenmerkID 5, the lookup row with ID 5 is hidden. Handled makes the grid use this verdict;
    ''' rows that don't match keep the grid's normal filtering. While the view is being filled, no
    ''' rows are hidden.
    ''' </summary>
    Private Sub SearchLookUpEdit1View_CustomRowFilter(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowFilterEventArgs) Handles SearchLookUpEdit1View.CustomRowFilter
        If Me.varInViewUpdate Then Return
        If Me.tabcontrolrooms.SelectedTabPage Is Nothing OrElse Me.tabcontrolrooms.SelectedTabPage.Tag Is Nothing Then Return

        Dim varRoom As AccommodationRoom = CType(Me.tabcontrolrooms.SelectedTabPage.Tag, AccommodationRoom)
        Dim id As Integer = CType(Me.SearchLookUpEdit1View.GetListSourceRowCellValue(e.ListSourceRow, "ID"), Integer)
        If varRoom.AccommodationRoomFeature.Any(Function(rf) rf.KenmerkID = id) Then
            e.Visible = False
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the room editors for the selected tab. The previous flag value is saved and
    ''' restored in Finally, so a nested call does not clear an outer caller's flag and an exception
    ''' does not leave it set.
    ''' </summary>
    Private Sub SetActiveRoom()
        Dim isInViewUpdate As Boolean = Me.varInViewUpdate
        Me.varInViewUpdate = True
        Try

            ' With no tab selected, all room editors are hidden. A tab without a room in its Tag
            ' only returns and leaves visibility as it was.
            If Me.tabcontrolrooms.SelectedTabPage Is Nothing Then
                Me.cmbRoomType.Visible = False
                Me.searchKenmerkenRoom.Visible = False
                Me.pnlRoomFacilities.Visible = False
                Me.GridControlBedtypes2.Visible = False
                Return
            ElseIf Me.tabcontrolrooms.SelectedTabPage.Tag Is Nothing Then
                Return
            End If

            Me.cmbRoomType.Visible = True
            Me.searchKenmerkenRoom.Visible = True
            Me.pnlRoomFacilities.Visible = True
            Me.GridControlBedtypes2.Visible = True

            Dim varRoom As AccommodationRoom = CType(Me.tabcontrolrooms.SelectedTabPage.Tag, AccommodationRoom)
            Me.cmbRoomType.EditValue = varRoom.AccommodationRoomType

            Dim kenmerkids As IEnumerable(Of Integer) = From k In varRoom.AccommodationRoomFeature Select k.KenmerkID

            Dim varDict As New Dictionary(Of String, List(Of Kenmerk))
            ' Features with FeatureType None are left out of the room panel.
            Dim varList As List(Of Kenmerk) = KenmerkenLijstController.InstanceGet().FetchAll(Me._controller.Accommomodatie.IsObject, False)
            varList = (From k In varList Where k.FeatureType <> FeatureType.None).ToList
            ' A Sortering of 0 counts as Integer.MaxValue, so unordered features sort after
            ' ordered ones; ties sort by name. For example, Sortering 0 and 3 give the order 3,
            ' then the 0 item. The replacement is written onto the Kenmerk objects themselves.
            varList.Sort(Function(k1 As Kenmerk, k2 As Kenmerk)
                             If k1.Sortering = 0 Then k1.Sortering = Integer.MaxValue
                             If k2.Sortering = 0 Then k2.Sortering = Integer.MaxValue
                             Dim returnValue As Integer = k1.Sortering.CompareTo(k2.Sortering)
                             If returnValue = 0 Then
                                 returnValue = k1.Naam.CompareTo(k2.Naam)
                             End If
                             Return returnValue
                         End Function)

            ' Groups the sorted features by Groep, with Nothing grouped under "". Each group keeps
            ' the sorted order.
            Dim strGroup As String
            For Each kenmerkItem As Kenmerk In varList
                strGroup = If(kenmerkItem.Groep, "")
                If Not varDict.ContainsKey(strGroup) Then
                    varDict.Add(strGroup, New List(Of Kenmerk))
                End If
                varDict(strGroup).Add(kenmerkItem)
            Next

            ' Builds the panel's controls from the grouped features, passing RoomFeatureChanged as
            ' the change callback.
            FillKenmerkenForControl(Me.pnlRoomFacilities, varDict, AddressOf RoomFeatureChanged)

            ' Each control tagged with a Kenmerk shows the room's stored value, typed by the
            ' feature's Soort, or else the feature's default value. The GoTo skips the default
            ' once a stored value is found.
            For Each ctl As Control In Me.pnlRoomFacilities.Controls
                If ctl.Tag IsNot Nothing Then
                    Dim varKenmerk As Kenmerk = CType(ctl.Tag, Kenmerk)
                    For Each thing In varRoom.AccommodationRoomFeature
                        If varKenmerk.ID = thing.KenmerkID Then
                            CType(ctl, DevExpress.XtraEditors.BaseEdit).EditValue = thing.TypedWaarde(varKenmerk.Soort)
                            GoTo volgende
                        End If
                    Next

                    Dim rc0 As DevExpress.XtraEditors.BaseEdit = TryCast(ctl, DevExpress.XtraEditors.BaseEdit)
                    If rc0 IsNot Nothing Then
                        rc0.EditValue = varKenmerk.TypedDefaultWaarde
                    End If
                End If
volgende:
            Next

            ' Refreshes the bed types grid for the newly shown room.
            Me.GridViewBedtypes2.RefreshData()
        Finally
            Me.varInViewUpdate = isInViewUpdate
        End Try
    End Sub

    ''' <summary>
    ''' Clears the VAT combo before filling it, so repeated calls do not duplicate entries. The
    ''' fixed text item always comes first, followed by each BtwPercentage from the controller's
    ''' dictionary values.
    ''' </summary>
    Private Sub FillBtwTarieven()
        Dim btwperc As List(Of BtwPercentage) = BtwPercentageBeheerController.InstanceGet().FetchAll.Values.ToList
        Me.cmbBtwTarief.Properties.Items.Clear()
        Me.cmbBtwTarief.Properties.Items.Add("Overnemen uit instellingen")
        For Each perc As BtwPercentage In btwperc
            Me.cmbBtwTarief.Properties.Items.Add(perc)
        Next
    End Sub

    ''' <summary>
    ''' Sends the selected country number to the controller unless the view is filling the combo.
    ''' </summary>
    Private Sub txtLand_ValueChanged(sender As Object, e As EventArgs) Handles cmbLand.EditValueChanged
        If Me.varInViewUpdate Then Return
        Me._controller.WijzigLand(CInt(Me.cmbLand.EditValue))
    End Sub

    ''' <summary>
    ''' Marks each selected accommodation as linked through the controller. RefreshData makes the
    ''' unbound check column re-read the links.
    ''' </summary>
    Private Sub btnAanvinken_Click(sender As Object, e As EventArgs) Handles btnAanvinken.Click
        Dim selectedRows As Integer() = Me.GridViewAccommodaties.GetSelectedRows()
        For Each rowHandle As Integer In selectedRows
            Dim row As Accommodatie = CType(Me.GridViewAccommodaties.GetRow(rowHandle), Accommodatie)
            Me._controller.WijzigAccommodatie(row, True)
        Next
        Me.GridViewAccommodaties.RefreshData()
    End Sub

    ''' <summary>
    ''' Same as the check button, but unlinks each selected accommodation.
    ''' </summary>
    Private Sub btnUitvinken_Click(sender As Object, e As EventArgs) Handles btnUitvinken.Click
        Dim selectedRows As Integer() = Me.GridViewAccommodaties.GetSelectedRows()
        For Each rowHandle As Integer In selectedRows
            Dim row As Accommodatie = CType(Me.GridViewAccommodaties.GetRow(rowHandle), Accommodatie)
            Me._controller.WijzigAccommodatie(row, False)
        Next
        Me.GridViewAccommodaties.RefreshData()
    End Sub

    ''' <summary>
    ''' Handles both Changing and Changed, so the controller is updated as soon as the checkbox
    ''' toggles and again on commit, with the same value.
    ''' </summary>
    Private Sub GridViewAccommodaties_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridViewAccommodaties.CellValueChanged, GridViewAccommodaties.CellValueChanging
        If e.Column.FieldName = "CheckMarkSelection" Then
            Dim varItem As Accommodatie = CType(Me.GridViewAccommodaties.GetRow(e.RowHandle), Accommodatie)
            Me._controller.WijzigAccommodatie(varItem, CType(e.Value, Boolean))
        End If
    End Sub

    ''' <summary>
    ''' Derives the unbound check column from the comma-separated LinkedAccommodations IDs. For
    ''' example, "12,40" gives True for the row with ID 40 and False for ID 4, because whole items
    ''' are compared. Any exception ends the handler without setting e.Value.
    ''' </summary>
    Private Sub GridViewAccommodaties_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles GridViewAccommodaties.CustomUnboundColumnData
        Try
            Dim varItem As Accommodatie = CType(e.Row, Accommodatie)
            If Me._controller Is Nothing OrElse Me._controller.Accommomodatie Is Nothing OrElse varItem Is Nothing Then Return

            ' A missing list is replaced with "" on the model itself. Splitting "" gives one empty
            ' item, which matches no ID.
            If Me._controller.Accommomodatie.LinkedAccommodations Is Nothing Then Me._controller.Accommomodatie.LinkedAccommodations = ""
            Dim linked As Boolean = Me._controller.Accommomodatie.LinkedAccommodations.Split(",").Contains(varItem.ID.ToString)

            If e.Column.FieldName = "CheckMarkSelection" Then

                If linked Then
                    e.Value = True
                Else
                    e.Value = False
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The three condition columns can be edited only when the row's Conditie is True. Special rows
    ''' with negative handles are not restricted.
    ''' </summary>
    Private Sub GridViewAccommodatieKosten_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles GridViewAccommodatieKosten.ShowingEditor
        If GridViewAccommodatieKosten.FocusedRowHandle >= 0 Then
            If GridViewAccommodatieKosten.FocusedColumn.FieldName = "ConditieVeld" OrElse
               GridViewAccommodatieKosten.FocusedColumn.FieldName = "ConditieType" OrElse
               GridViewAccommodatieKosten.FocusedColumn.FieldName = "ConditieWaarde" Then
                If CBool(GridViewAccommodatieKosten.GetRowCellValue(GridViewAccommodatieKosten.FocusedRowHandle, "Conditie")) = False Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets captions and widths for the known columns and hides the rest. Each matched column in
    ''' turn gets VisibleIndex 0, so the last one in the Columns collection ends up leftmost.
    ''' </summary>
    Private Sub GridViewEindafrekeningRegels_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewEindafrekeningRegels.DataSourceChanged
        For Each camp As GridColumn In GridViewEindafrekeningRegels.Columns
            Select Case camp.FieldName
                ' The ExtraKosten column is set up and then hidden; FillKosten still runs whenever
                ' the column exists.
                Case NameOf(AccommodatieKosten.ExtraKosten)
                    camp.Caption = My.Resources.UIStrings.Code1
                    camp.VisibleIndex = 0
                    camp.Width = DrawingUtils.PixelsToScreen(200)
                    camp.Visible = False
                    FillKosten()
                Case NameOf(AccommodatieEigenaarRegel.Omschrijving)
                    camp.Caption = My.Resources.UIStrings.Omschrijving
                    camp.VisibleIndex = 0
                    camp.Width = DrawingUtils.PixelsToScreen(200)
                Case NameOf(AccommodatieEigenaarRegel.ProvisiePercentage)
                    camp.Caption = My.Resources.UIStrings.Provisie4
                    camp.VisibleIndex = 0
                    camp.ColumnEdit = UIHelper.getNumericCalcEdit("P2")
                    camp.Width = DrawingUtils.PixelsToScreen(120)
                Case NameOf(AccommodatieEigenaarRegel.ProvisieBedragInclusief)
                    camp.Caption = My.Resources.UIStrings.Provisie3
                    camp.VisibleIndex = 0
                    camp.ColumnEdit = UIHelper.getCurrencyCalcEdit
                    camp.OptionsColumn.ReadOnly = True
                Case NameOf(AccommodatieEigenaarRegel.PrijsInclusief)
                    camp.Caption = My.Resources.UIStrings.PrijsInclusief
                    camp.VisibleIndex = 0
                    camp.ColumnEdit = UIHelper.getCurrencyCalcEdit
                    camp.Width = DrawingUtils.PixelsToScreen(120)
                Case NameOf(AccommodatieEigenaarRegel.Datum)
                    camp.Caption = My.Resources.UIStrings.Datum1
                    camp.VisibleIndex = 0
                    camp.ColumnEdit = UIHelper.GetDateEdit()
                    camp.Width = DrawingUtils.PixelsToScreen(200)
                Case Else
                    camp.Visible = False
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Sets up the cost grid with a fixed left-to-right order, from 0 to 4. The editor fill methods
    ''' run only for columns present in the new data source.
    ''' </summary>
    Private Sub GridViewReserveringRegels_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewAccommodatieKosten.DataSourceChanged
        For Each camp As GridColumn In GridViewAccommodatieKosten.Columns
            Select Case camp.FieldName
                Case NameOf(AccommodatieKosten.ExtraKosten)
                    camp.Caption = My.Resources.UIStrings.Code1
                    camp.VisibleIndex = 0
                    camp.Width = DrawingUtils.PixelsToScreen(200)
                    FillKosten()
                Case NameOf(AccommodatieKosten.Conditie)
                    camp.Caption = My.Resources.UIStrings.Conditie
                    camp.VisibleIndex = 1
                    camp.Width = DrawingUtils.PixelsToScreen(60)
                Case NameOf(AccommodatieKosten.ConditieVeld)
                    camp.Caption = My.Resources.UIStrings.Veld
                    camp.VisibleIndex = 2
                    camp.Width = DrawingUtils.PixelsToScreen(300)
                    FillConditieVeld()
                Case NameOf(AccommodatieKosten.ConditieType)
                    camp.Caption = My.Resources.UIStrings.Type
                    camp.VisibleIndex = 3
                    camp.Width = DrawingUtils.PixelsToScreen(120)
                    FillConditieType()
                Case NameOf(AccommodatieKosten.ConditieWaarde)
                    camp.Caption = My.Resources.UIStrings.Waarde
                    camp.VisibleIndex = 4
                Case Else
                    camp.Visible = False
            End Select
        Next

        ' Adds a hidden unbound column with custom sort mode and sorts ascending on it, so the row
        ' order comes from the grid's custom sort rather than from the bound fields.
        Dim intNr As Integer = Me.GridViewAccommodatieKosten.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {
            .SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom,
            .FieldName = "regelnummer",
            .Visible = False,
            .Caption = "Sortering",
            .UnboundType = DevExpress.Data.UnboundColumnType.String
        })
        Me.GridViewAccommodatieKosten.SortInfo.Add(New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridViewAccommodatieKosten.Columns(intNr), DevExpress.Data.ColumnSortOrder.Ascending))
    End Sub

    ''' <summary>
    ''' Shows the SEO and social texts for the country in the selected tab. The tab's Tag is matched
    ''' against each AccommodatieLand.Land, and the first match fills the fields. With no tab, no
    ''' Tag or no match, the fields are cleared.
    ''' </summary>
    Private Sub SetSeoActiveTab(observable As Accommodatie)
        If observable Is Nothing Then Exit Sub

        Dim isInViewUpdate As Boolean = Me.varInViewUpdate
        Me.varInViewUpdate = True
        Try

            'Update de tekstvelden op basis van het geselecteerde land...
            If Me.tabSeoLanden.SelectedTabPage Is Nothing OrElse Me.tabSeoLanden.SelectedTabPage.Tag Is Nothing Then
                Me.txtSeoTitle.EditValue = String.Empty
                Me.txtMetaDescription.EditValue = String.Empty
                Me.txtMetaKeywords.EditValue = String.Empty
                Me.txtSocialTitle.EditValue = String.Empty
                Me.txtSocialDescription.EditValue = String.Empty
            Else
                Dim iTab As Integer = CInt(Me.tabSeoLanden.SelectedTabPage.Tag)
                For Each aLand As AccommodatieLand In observable.AccommodatieLand
                    If iTab = aLand.Land Then
                        Me.txtSeoTitle.EditValue = aLand.SeoTitle
                        Me.txtMetaDescription.EditValue = aLand.MetaDescription
                        Me.txtMetaKeywords.EditValue = aLand.MetaKeywords
                        Me.txtSocialTitle.EditValue = aLand.SocialMediaTitle
                        Me.txtSocialDescription.EditValue = aLand.SocialMediaDescription
                        ' The Return still passes through Finally, so the saved flag value is
                        ' restored.
                        Return
                    End If
                Next

                'Geen item gevonden...
                Me.txtSeoTitle.EditValue = String.Empty
                Me.txtMetaDescription.EditValue = String.Empty
                Me.txtMetaKeywords.EditValue = String.Empty
                Me.txtSocialTitle.EditValue = String.Empty
                Me.txtSocialDescription.EditValue = String.Empty
            End If

        Finally
            Me.varInViewUpdate = isInViewUpdate
        End Try
    End Sub

End Class
