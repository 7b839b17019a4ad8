' Drives an editable price grid in a user control: unbound value columns are read from and written
' to each row's Values list, and the toolbar buttons and date editor move the start date and
' reload. ChangePrice applies an entered price to every selected cell, copies it to matching rows
' under group accommodations, saves the bookings, logs an audit record, updates channels and
' reloads. Both the unbound-column setter and CellValueChanged route edits into ChangePrice, so
' the _inChanging flag and _semaphoreSlim2 stop overlapping runs.
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Components
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Components
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraGrid.Views.TileView
Imports ServiceStack

Partial Public Class usrPrijzenbeheer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Getting data serves the cell from the row's Values list; setting data goes through price
    ''' validation and ChangePrice.
    ''' </summary>
    Private Async Sub GridView1_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
        If e.IsGetData Then
            If e.Column.FieldName.StartsWith(valueColumn) Then
                ' The column index is the FieldName without the valueColumn prefix; for example,
                ' valueColumn & "3" gives index 3.
                Dim index As Integer = Integer.Parse(e.Column.FieldName.Replace(valueColumn, ""))
                Dim item As PrijzenTreeItem = (e.Row)
                ' A row with fewer values shows an empty cell. With three values, Count - 1 = 2 <
                ' 3, so index 3 gets Nothing.
                If item.Values.Count - 1 < index Then
                    e.Value = Nothing
                Else
                    e.Value = item.Values(index)
                End If
            End If
        Else
            Dim index As Integer = Integer.Parse(e.Column.FieldName.Replace(valueColumn, ""))
            Dim item As PrijzenTreeItem = (e.Row)
            If item.Values.Count - 1 < index Then Return

            Dim str As String = e.Value
            Dim price As Decimal = 0
            ' Non-numeric input is discarded by reloading, which restores the stored prices in the
            ' grid, and the edit guard is cleared.
            If Not Decimal.TryParse(str, price) Then
                Await LoadPrices()
                _inChanging = False
                Return
            End If
            Await ChangePrice(sender, e.Value)

        End If
    End Sub
    Private Async Sub btnVolgend_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVolgend.ItemClick
        EnableDisableButtons(False)
        ' Moves forward by one page of days. With _numberOfItems = 7, the start date advances a
        ' week.
        _currentDate = _currentDate.AddDays(_numberOfItems)
        Await LoadPrices()
    End Sub

    Private Async Sub btnVorig_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVorig.ItemClick
        EnableDisableButtons(False)
        _currentDate = _currentDate.AddDays(-1 * _numberOfItems)
        Await LoadPrices()
    End Sub

    Private Async Sub btnVerversen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVerversen.ItemClick
        EnableDisableButtons(False)
        Await LoadPrices()
    End Sub

    Private Async Sub BarEditItem1_EditValueChanged(sender As Object, e As EventArgs) Handles BarEditItem1.EditValueChanged
        ' Skips programmatic changes to the date editor, so refreshing the view does not trigger
        ' another load.
        If varInViewUpdate Then Return
        Try
            ' Any failure, such as a value that cannot be converted to a date, is swallowed and
            ' the grid keeps its current range.
            _currentDate = CDate(BarEditItem1.EditValue).Date
            Await LoadPrices()
        Catch ex As Exception

        End Try

    End Sub

    Private Async Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        Await ChangePrice(sender, e.Value)
    End Sub

    Private Async Function ChangePrice(sender As GridView, value As Object) As Task
        ' Returns at once while another change is being applied, so an edit reaching here twice is
        ' saved only once.
        If _inChanging Then Return
        If (TypeOf (value) Is Boekingstabel) Then
            _inChanging = False 'we komen hier vanuit het programma, terwijl _inchanging=True 
            Exit Function
        End If


        Dim str As String = value
        Dim price As Decimal = 0
        If Not Decimal.TryParse(str, price) Then
            _inChanging = False
            Exit Function
        End If

        ' Serialises saves so that two edits cannot build and store booking lists at the same
        ' time.
        Await _semaphoreSlim2.WaitAsync
        Try
            _inChanging = True
            Dim view As GridView = sender
            Dim selectedBookings As New List(Of Boekingstabel)
            For Each point In _selectedPrices
                Dim item As PrijzenTreeItem = view.GetRow(point.X)
                ' Each point is a row handle (X) and a column index (Y); the column's FieldName is
                ' read from the row by name to get its booking.
                Dim bkn = CallByName(item, view.Columns(point.Y).FieldName)

                Dim binding As Boekingstabel
                If TypeOf bkn Is Boekingstabel Then
                    binding = bkn
                Else
                    binding = orgValue
                End If

                binding.SetPrijs(value)
                binding.HandmatigAangepast = True
                selectedBookings.AddIfNotExists(binding)

                ' Under a group, every accommodation's child row with the same Tag receives the
                ' same price for that column.
                If item.Parent.ItemType = PrijsTreeItemType.Group Then
                    For Each groupItem In item.Parent.Items
                        If groupItem.ItemType = PrijsTreeItemType.AccommodatieItem Then
                            For Each childItem In groupItem.Items

                                If childItem.Tag = item.Tag Then
                                    binding = CallByName(childItem, view.Columns(point.Y).FieldName)

                                    binding.SetPrijs(value)
                                    binding.HandmatigAangepast = True
                                    selectedBookings.AddIfNotExists(binding)
                                End If
                            Next
                        End If
                    Next
                End If
            Next

            Using controller As New BoekingstabelController
                controller.Update(selectedBookings)
            End Using


            ' A failed audit write does not undo or block the saved prices.
            Try
                AuditBeheerController.AddAuditRecord(CrudActie.Update, Data.Models.BusinessType.Prijs, "", selectedBookings.ToJsonString, 0, "Prijzen via overzicht opgeslagen door gebruiker")
            Catch ex As Exception

            End Try


            Call UpdateChannels(selectedBookings)
            EnableDisableButtons(False)
            ' The selection is cleared before reloading because its row handles and columns no
            ' longer apply to the refreshed grid.
            _selectedPrices.Clear()
            Await LoadPrices()
        Finally
            _semaphoreSlim2.Release()
            ' Resetting the flag in Finally lets later edits through even when saving throws.
            _inChanging = False
        End Try

    End Function

End Class
