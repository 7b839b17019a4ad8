' Handles the events of an accommodation editor control and passes user edits to the `_controller`
' object that holds the accommodation being edited. It sets up lookup and commission grid columns,
' reorders images by drag and drop, and sends bed, sleeping-place, commission and count edits to
' the controller by data-source index. It also loads Webhotelier rooms, fills in the address from
' a postcode lookup, and opens a booking dialog from the scheduler. Text-box and tab handlers
' check the shared `varInViewUpdate` flag, so changes the view makes itself are not written back.
' `Option Compare Text` makes every string comparison here case-insensitive, including the
' field-name `Select Case` matches.
Option Compare Text
Imports System.Collections.Generic
Imports System.Linq
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Validation
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Tile
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTab
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Reserveringsprogramma.My.Resources.UIStrings
Imports Reserveringsprogramma.My.Resources
Imports Garrofen.Utils
Imports Garrofen.ReserveringsProgramma.Renderers
Imports DevExpress.XtraScheduler
Imports DevExpress.Utils.Menu
Imports Garrofen.Web.Api.Webhotelier.Model
Imports DevExpress.XtraScheduler.Services.Implementation
Imports Garrofen.ReserveringsProgramma.Web.Repository.Webhotelier
Imports Garrofen.Dto
Imports Garrofen.Dto.Responses
Imports Unity

Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)
    Implements IObserver(Of Accommodatie, ViewUpdateArgs)


    ''' <summary>
    ''' Runs on every data-source change, so the layout is applied again each time. Every column is
    ''' made non-editable. The four known fields get an order and a width, and all other columns are
    ''' hidden and removed from the customization form.
    ''' </summary>
    Private Sub SearchLookUpEdit1View_DataSourceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SearchLookUpEdit1View.DataSourceChanged
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In SearchLookUpEdit1View.Columns
            With col
                .OptionsColumn.AllowEdit = False
                Select Case col.FieldName
                    Case "Naam"
                        .VisibleIndex = 1
                        .Width = DrawingUtils.PixelsToScreen(200)
                        .OptionsColumn.ReadOnly = True

                    Case "Groep"
                        .VisibleIndex = 2
                        .Width = DrawingUtils.PixelsToScreen(120)
                        .OptionsColumn.ReadOnly = True
                        ' Grouping by this column puts rows under group rows, which is why the
                        ' groups are expanded once the loop ends.
                        .Group()

                    Case "Priority"
                        .VisibleIndex = 3
                        .Width = DrawingUtils.PixelsToScreen(120)
                        .OptionsColumn.ReadOnly = True

                    Case "Soort"
                        .VisibleIndex = 4
                        .Width = DrawingUtils.PixelsToScreen(120)
                        .OptionsColumn.ReadOnly = True

                    Case Else
                        .Visible = False
                        .OptionsColumn.ShowInCustomizationForm = False
                End Select

            End With

        Next

        SearchLookUpEdit1View.ExpandAllGroups()
        ' BestFitColumns sizes the columns to their content, so it may replace the pixel widths
        ' set in the loop.
        SearchLookUpEdit1View.BestFitColumns()
    End Sub

    Private Sub tabcontrolrooms_SelectedPageChanged(sender As Object, e As TabPageChangedEventArgs) Handles tabcontrolrooms.SelectedPageChanged
        ' A tab change made while the view is refreshing does not call SetActiveRoom.
        If Not varInViewUpdate Then
            SetActiveRoom()
        End If

    End Sub


    ''' <summary>
    ''' Moves an image in the list itself and sets e.Handled, so the tile view does not also move
    ''' the item. For example, with five images, dragging index 1 to target 3 gives newIndex 2
    ''' (removing item 1 shifts later items left), and the image is reinserted at Min(2, 4) = 2.
    ''' </summary>
    Private Sub TileView1_BeforeItemDrop(ByVal sender As Object, ByVal e As BeforeItemDropEventArgs) Handles TileView1.BeforeItemDrop
        Dim obj = _controller.Accommomodatie.AccommodatieAfbeelding(e.IndexInGroup)

        Dim newIndex = e.TargetIndexInGroup

        If newIndex > e.IndexInGroup Then newIndex -= 1

        _controller.Accommomodatie.AccommodatieAfbeelding.RemoveAt(e.IndexInGroup)

        ' Math.Min keeps the insert position within the shortened list when the target lies past
        ' its end.
        _controller.Accommomodatie.AccommodatieAfbeelding.Insert(Math.Min(newIndex, _controller.Accommomodatie.AccommodatieAfbeelding.Count), obj)
        ' OrderNumber is renumbered 0..n-1 from the new list order, so the stored order follows
        ' the drop.
        For i As Integer = 0 To _controller.Accommomodatie.AccommodatieAfbeelding.Count - 1
            _controller.Accommomodatie.AccommodatieAfbeelding(i).OrderNumber = i
        Next

        ' The sort leaves the order unchanged but builds a new list, which is then bound again to
        ' the grid and refreshed.
        _controller.Accommomodatie.AccommodatieAfbeelding = _controller.Accommomodatie.AccommodatieAfbeelding.OrderBy(Function(a) a.OrderNumber).ToList
        GridControl1.DataSource = _controller.Accommomodatie.AccommodatieAfbeelding
        GridControl1.RefreshDataSource()
        e.Handled = True

    End Sub


    ''' <summary>
    ''' Wired to both Changing and Changed, so the controller may be called while the value is still
    ''' being edited as well as after. A tab whose Tag holds an AccommodationRoom is required.
    ''' </summary>
    Private Sub GridViewBedtypes2_CellValueChanged(ByVal sender As Object, ByVal e As CellValueChangedEventArgs) Handles GridViewBedtypes2.CellValueChanged, GridViewBedtypes2.CellValueChanging

        If e.Column.FieldName = "CheckMarkSelection" AndAlso tabcontrolrooms.SelectedTabPage IsNot Nothing AndAlso tabcontrolrooms.SelectedTabPage.Tag IsNot Nothing Then
            Dim rowHandle = e.RowHandle

            ' For a real row, the row is committed and the editor closed so the new check value
            ' reaches the data before the controller reads it.
            If rowHandle >= 0 Then
                GridViewBedtypes2.UpdateCurrentRow()
                GridViewBedtypes2.CloseEditor()
            End If
            ' The view's row handle can differ from the list position after sorting or grouping,
            ' and the controller methods take the list index.
            Dim dataSourceIndex = GridViewBedtypes2.GetDataSourceRowIndex(rowHandle)

            Dim Accommodatieruimte = CType(tabcontrolrooms.SelectedTabPage.Tag, AccommodationRoom)

            ' A room with ID 0 is skipped, so no sleeping place is assigned to it.
            If Not (Accommodatieruimte.ID = 0) Then
                Select Case e.Column.FieldName
                    Case "BedNumber"
                    Case "SuitedForSenior"
                        _controller.WijzigBedVoorSr(dataSourceIndex, CBool(e.Value))
                    Case "SuitedForAdult"
                        _controller.WijzigBedVoorAdult(dataSourceIndex, CBool(e.Value))
                    Case "SuitedForChild"
                        _controller.WijzigBedVoorChild(dataSourceIndex, CBool(e.Value))
                    Case "SuitedForYouth"
                        _controller.WijzigBedVoorYouth(dataSourceIndex, CBool(e.Value))
                    Case "SuitedForBaby"
                        _controller.WijzigBedVoorBaby(dataSourceIndex, CBool(e.Value))
                    Case "SuitedForBaby"
                        _controller.WijzigBedVoorBaby(dataSourceIndex, CBool(e.Value))

                    Case "BedType"
                        _controller.WijzigBedType(dataSourceIndex, CInt(e.Value))

                    Case "CheckMarkSelection"
                        Dim sp = CType(GridViewBedtypes2.GetRow(e.RowHandle), Garrofen.Data.Models.SleepPlace)
                        ' Assigns the sleeping place at that list index to the room of the
                        ' selected tab.
                        _controller.WijzigSleepplaceRoom(dataSourceIndex, Accommodatieruimte.ID)
                    Case Else
                        ' Any column without a matching case raises an error.
                        Throw New InvalidOperationException("Kolom niet geimplementeerd")
                End Select
            End If
        End If

    End Sub



    Private Sub txtBabyWithoutBed_EditValueChanged(sender As Object, e As EventArgs) Handles txtBabyWithoutBed.EditValueChanged
        If Not varInViewUpdate Then
            ' CInt converts the editor value. It is skipped during view updates, like the other
            ' edit handlers.
            _controller.WijzigBabyCountWithouBed(CInt(txtBabyWithoutBed.EditValue))
        End If
    End Sub

    Private Sub txtSortOrderRecommended_EditValueChanged(sender As Object, e As EventArgs) Handles txtSortOrderRecommended.EditValueChanged
        If Not varInViewUpdate Then
            _controller.WijzigSortOrderRecommended(CInt(txtSortOrderRecommended.EditValue))
        End If
    End Sub

    ''' <summary>
    ''' Runs its setup only the first time data arrives, guarded by _IsInitialized. It inserts an
    ''' unbound object column at position 0, whose values come from
    ''' GridView1_CustomUnboundColumnData.
    ''' </summary>
    Private Sub GridControl2_DataSourceChanged(sender As Object, e As EventArgs) Handles GridControl2.DataSourceChanged
        If Not _IsInitialized Then
            _IsInitialized = True

            Dim agreementsCol = New DevExpress.XtraGrid.Columns.GridColumn()
            agreementsCol.Caption = "Commissieafspraak"
            agreementsCol.FieldName = "CommissionAgreementRecord"
            agreementsCol.Name = "Type"
            agreementsCol.UnboundType = DevExpress.Data.UnboundColumnType.Object
            GridView1.Columns.Insert(0, agreementsCol)
            GridView1.Columns("CommissionAgreementRecord").Visible = True

            For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns
                With col
                    Select Case col.FieldName
                        Case "ValidFrom"
                            .VisibleIndex = 0
                            .Width = DrawingUtils.PixelsToScreen(105)
                            .Caption = Vanaf
                            ' ValidFrom gets the shared date editor from UIHelper.
                            Dim customDateEdit = UIHelper.GetDateEdit
                            .ColumnEdit = customDateEdit

                        Case "CommissionAgreementRecord"
                            .Caption = "Commissieafspraak"
                            .VisibleIndex = 1
                            ' The agreement column is twice the configured code width, and its
                            ' lookup editor is filled by FillAgreements.
                            .Width = DrawingUtils.PixelsToScreen(My.Settings.ReserveringRegelCodeWidth * 2)
                            .Visible = True

                            .ColumnEdit = _agreementsCombo
                            FillAgreements()
                    End Select
                End With

            Next


        End If

    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        Dim theView = CType(sender, GridView)
        Dim rowHandle = e.RowHandle

        ' A negative handle is a row that is not yet in the list, so it is committed first to give
        ' it a data-source index. An index still below 0 is ignored.
        If rowHandle < 0 Then
            theView.UpdateCurrentRow()
        End If
        Dim dataSourceIndex = theView.ViewRowHandleToDataSourceIndex(rowHandle)

        If dataSourceIndex >= 0 Then
            Try
                Select Case e.Column.FieldName
                    Case "ValidFrom"
                        _controller.WijzigCommissionValidFrom(dataSourceIndex, DirectCast(e.Value, DateTime?))
                    Case "CommissionAgreementRecord"
                        ' The agreement is read from the active lookup editor, not from e.Value.
                        ' Only an actual CommisionAgreement is forwarded, by its ID.
                        Dim editValue = TryCast(CType(theView.ActiveEditor, SearchLookUpEdit).EditValue, CommisionAgreement)
                        If editValue IsNot Nothing Then
                            _controller.WijzigCommissionAgreement(dataSourceIndex, editValue.ID)
                        End If
                        ' Sends Tab then F2 to the focused window, moving off the cell and, in the
                        ' grid, opening the editor of the next cell.
                        SendKeys.Send("{TAB}")
                        SendKeys.Send("{F2}")
                End Select
            Catch ex As Exception
                ' Any error from the controller or the casts is shown in a message box instead of
                ' propagating.
                XtraMessageBox.Show(Me, ex.ToString())
            End Try
        End If

    End Sub

    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
        If e.Column.FieldName = "CommissionAgreementRecord" Then

            ' Linear search of _agreements for the row's agreement ID. ID 0 never matches, so such
            ' rows show an empty cell. This handler only supplies values; edits are saved through
            ' CellValueChanged.
            For Each agreement As CommisionAgreement In _agreements
                Dim row = DirectCast(e.Row, AccommodationCommisionAgreement)
                If agreement.ID <> 0 AndAlso
                    agreement.ID = row.CommissionAgreementID Then
                    e.Value = agreement
                    Exit For
                End If
            Next

        End If
    End Sub

    Private ReadOnly Property ResourcesRecounted As Boolean
        Get
            ' Every read recounts the resources, and the property always returns True.
            RecountResources()
            Return True
        End Get
    End Property


    'Webhotelier

    Private Async Sub FillWebhotelier()
        ' Without an active Webhotelier module the tab is hidden and nothing is fetched.
        If Not LicentiecodeController.IsModuleActive(GarrofenModule.ModuleWebhotelier) Then
            tabWebhotelier.PageVisible = False
            Return
        End If

        Dim accommodaties As List(Of Room) = New List(Of Room)

        Try

            ' Resolves the Webhotelier HTTP client from the Unity root container and awaits the
            ' room list. Because the method is Async Sub, callers do not wait for this.
            accommodaties = Await WebhotelierBeheerController.GetAccommodationsAsync(Garrofen.Shared.Container.RootContainer.Resolve(Of IProvideHttpClient)().GetClient(HttpClientType.Webhotelier))


            ' An empty result hides the tab. Otherwise the combo is refilled and the room whose Id
            ' equals WebhotelierCode is selected, and if none matches nothing is selected.
            If Not accommodaties.Count = 0 Then
                cmbWebhoteliers.Properties.Items.Clear()
                tabWebhotelier.PageVisible = True
                Dim selectedaccommodatie As Room
                For Each accommodatie In accommodaties
                    If _controller.Accommomodatie.WebhotelierCode = accommodatie.Id Then
                        selectedaccommodatie = accommodatie
                    End If
                    cmbWebhoteliers.Properties.Items.Add(accommodatie)
                Next
                cmbWebhoteliers.SelectedItem = selectedaccommodatie
            Else
                tabWebhotelier.PageVisible = False
            End If
        Catch ex As Exception
            ' Fetch errors are shown as a message, and the tab keeps its previous visibility.
            XtraMessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Private Async Sub txtPostcode_Leave(sender As Object, e As EventArgs) Handles txtPostcode.Leave
        ' Four digits starting 1-9, an optional space and two letters. IsMatch is unanchored, so
        ' the pattern may occur anywhere in the text. The lookup runs only when the address is
        ' still empty.
        If Regex.IsMatch(txtPostcode.Text, "[1-9][0-9]{3}\s?[a-zA-Z]{2}") AndAlso String.IsNullOrWhiteSpace(txtAdres.EditValue) Then
            ' Spaces are removed before the lookup, so "1234 AB" is sent as "1234AB".
            Dim adress As GetAdresByPostcodeResponse = Await GarrofenServices.GetAdresByPostcode(txtPostcode.Text.Replace(" ", ""))
            If adress.PostcodeArea.Streets.Any Then
                ' The first street plus a trailing space goes into the address, ready for a house
                ' number. All streets are offered as dropdown items.
                txtAdres.Text = adress.PostcodeArea.Streets(0) & " "
                txtPlaats.Text = adress.PostcodeArea.City.Label
                txtAdres.Properties.Items.Clear()

                For Each streetName In adress.PostcodeArea.Streets
                    txtAdres.Properties.Items.Add(streetName)
                Next
            End If

        End If
    End Sub


    Private Async Sub SchedulerControl2_EditAppointmentFormShowing(sender As Object, e As AppointmentFormEventArgs) Handles SchedulerControl2.EditAppointmentFormShowing 'Invokes the dialog to alter the existing record 

        ' The custom dialog replaces the scheduler's default form.
        e.Handled = True ' Prevent loading the default form 
        Dim row = CType(e.Appointment.GetRow(SchedulerStorage1), Boekingstabel)
        ' Start and end dates are truncated to midnight before the record is edited.
        row.Datum = row.Datum.Date
        row.EindDatum = row.EindDatum.Date
        Using editform = New frmBoekRecord(row)
            editform.StartPosition = FormStartPosition.CenterParent
            Dim result = editform.ShowDialog(Me)
            ' On OK the controller update is awaited first, then the channel-manager rates are
            ' updated and the price grid refilled, so the refresh shows the saved change.
            If result = DialogResult.OK Then
                Await _controller.BoekingTabelAanpassen(editform.Prijs)
                UpdateChannelManagerRates(editform.Prijs)
                FillPrijzen()
            End If
        End Using

    End Sub

    Private Async Sub SetIngeschakeld(sender As Object, e As EventArgs)
        Dim menuitem = CType(sender, SchedulerMenuItem)
        ' A menu item without a Tag does nothing. Its Tag value is not otherwise used before
        ' UitSchakelen(False) is awaited.
        If CType(menuitem, SchedulerMenuItem).Tag Is Nothing Then Return
        Await UitSchakelen(False)
    End Sub
End Class
