' Runs the price-management grid. When a database opens, it resolves the price services, builds a
' header of consecutive dates starting today and hands a tree of items to the grid. The grid's
' DataSourceChanged and ViewRegistered handlers then rebuild one day column per header date, on
' the master view and on each detail view it registers. Cell styling colours rows by item type and
' per-day value, shades weekend columns and picks white or black text from perceived brightness.
' An export walks the same tree into a string table and shows it as a workbook. Option Compare
' Text makes the = comparisons on field names here case-insensitive.
Option Compare Text

Imports Garrofen.Data
Imports Garrofen.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraScheduler
Imports Garrofen.Business.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Business.Services
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Scrolling
Imports DevExpress.XtraSpreadsheet
Imports System.IO
Imports DevExpress.Spreadsheet
Imports Garrofen.Shared
Imports Unity
Imports Garrofen.Utils.Exports

Partial Public Class usrPrijzenbeheer
    Inherits UserControl

    ''' <summary>
    ''' Flattens the grid's data into rows of strings, turns them into a two-dimensional array and
    ''' shows it in a spreadsheet dialog. The header row holds only visible column captions, and its
    ''' length sets the array width. The export reads the tree only down to the direct children of
    ''' each top-level item, and any exception ends the export with a message box.
    ''' </summary>
    Private Sub ExportToExcel2007(sender As Object, e As EventArgs)
        Dim items As List(Of PrijzenTreeItem)

        Try
            items = GridControl1.DataSource
            Dim finalResult As New List(Of List(Of String))

            Dim columns As New List(Of String)
            For Each column As GridColumn In GridView1.Columns
                If column.Visible Then columns.Add(column.Caption)
            Next

            finalResult.Add(columns)

            ' Top-level rows and non-price children format their values with "{0:0}", which rounds
            ' to a whole number. Price children use "{0:c2}", a currency with two decimals in the
            ' current culture, so 12.5 prints as a currency amount with cents.
            For Each item In items
                Dim row As New List(Of String)
                row.Add(item.Omschrijving)
                For Each s In item.Values
                    row.Add(String.Format("{0:0}", s.Value))
                Next
                finalResult.Add(row)

                If item.Items.Any Then
                    For Each subItem As PrijzenTreeItem In item.Items
                        If subItem.ItemType = PrijsTreeItemType.Prijs Then
                            row = New List(Of String)
                            row.Add(subItem.Omschrijving)
                            For Each s In subItem.Values
                                row.Add(String.Format("{0:c2}", s.Value))
                            Next
                            finalResult.Add(row)
                        Else
                            ' Children that are neither price rows nor exported when
                            ' BoekenPerGroep is set. With that setting on, only price rows appear
                            ' under each parent.
                            If DirectCast(InstellingenBeheerController.InstanceGet.GetObservableObject(), InstellingBase).BoekenPerGroep = False Then
                                row = New List(Of String)
                                row.Add(subItem.Omschrijving)
                                For Each s In subItem.Values
                                    row.Add(String.Format("{0:0}", s.Value))
                                Next
                                finalResult.Add(row)
                            End If
                        End If

                    Next
                End If
            Next

            ' Array bounds are inclusive in VB. Three rows under a five-caption header give
            ' excel(2, 4). Cells beyond a shorter row's length stay Nothing.
            Dim excel(finalResult.Count - 1, finalResult(0).Count - 1) As String

            For i As Integer = 0 To finalResult.Count - 1
                For ii As Integer = 0 To finalResult(i).Count - 1
                    excel(i, ii) = finalResult(i)(ii)
                Next
            Next

            Using ee As New frmSpreadSheet
                ee.SpreadsheetControl1.CreateNewDocument()
                Using memoryStream As New MemoryStream()
                    Using workbook As IWorkbook = ee.SpreadsheetControl1.Document
                        Dim sheet1 As Worksheet = workbook.Worksheets(0)
                        Dim options = New DataSourceImportOptions()
                        ' The table is imported at row 0, column 0, so the captions land in the
                        ' first sheet row.
                        sheet1.Import(excel, 0, 0)

                        ' The document is written to an xlsx stream and then reloaded from its
                        ' bytes into a fresh document before the dialog is shown.
                        workbook.SaveDocument(memoryStream, DocumentFormat.Xlsx)
                        ee.SpreadsheetControl1.CreateNewDocument()

                        ee.SpreadsheetControl1.Document.LoadDocument(memoryStream.ToArray())
                        ee.ShowDialog(Me)
                    End Using
                End Using
            End Using

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the grid's data while keeping which master rows were expanded, the vertical scroll
    ''' position and a grid width that fits every day column. Calls from other threads are re-sent
    ''' to the UI thread through Invoke.
    ''' </summary>
    Private Sub SetItems(items As List(Of PrijzenTreeItem))
        If InvokeRequired Then
            Invoke(Sub() SetItems(items))
            Exit Sub
        End If
        Dim sb = DirectCast(GridView1.GridControl.Controls.OfType(Of VCrkScrollBar).First(), VCrkScrollBar)
        Dim scrollbarvalue As Integer
        ' Taken before the data source changes, because a first load expands every top row instead
        ' of restoring saved state.
        Dim isEmptyGrid As Boolean = GridView1.DataRowCount = 0
        Dim l As New Dictionary(Of Integer, List(Of Integer))
        Dim gridViews As Integer

        'save expanded state
        For gridViews = 0 To GridControl1.ViewCollection.Count - 1
            l.Add(gridViews, New List(Of Integer))
            For rowHandles As Integer = 0 To GridControl1.ViewCollection(gridViews).DataRowCount - 1
                If DirectCast(GridControl1.ViewCollection(gridViews), GridView).GetMasterRowExpanded(rowHandles) = True Then
                    l(gridViews).Add(rowHandles)
                End If
            Next
        Next

        If Not sb Is Nothing Then scrollbarvalue = sb.Value

        ' Setting DataSource raises DataSourceChanged, which rebuilds the day columns from
        ' _header. The header must therefore already exist.
        GridControl1.DataSource = items

        EnableDisableButtons(True)

        'restore expandedstate
        If isEmptyGrid Then
            For gridView As Integer = 0 To GridView1.DataRowCount - 1
                GridView1.SetMasterRowExpanded(gridView, True)
            Next

        Else
            ' Re-expanding saved handles can fail when the new tree has fewer rows or views. The
            ' fallback collapses everything and expands all top rows instead.
            Try
                For Each gridrows In l
                    For Each rownr In gridrows.Value
                        DirectCast(GridControl1.ViewCollection(gridrows.Key), GridView).SetMasterRowExpanded(rownr, True)

                    Next
                Next
            Catch ex As Exception
                GridView1.CollapseAllDetails()
                GridView1.CollapseAllGroups()
                For gridView As Integer = 0 To GridView1.DataRowCount - 1
                    GridView1.SetMasterRowExpanded(gridView, True)
                Next
            End Try


        End If

        If Not sb Is Nothing Then sb.Value = scrollbarvalue

        ' The width is 300 units plus one day column each, scaled for the screen, and never
        ' narrower than the scrolling container. With 14 days it is 300 + 14 × 60 = 1140, or 300 +
        ' 14 × 30 = 720 in extra-small mode.
        Dim itemWidth As Integer = 60
        If btnIsExtraSmall.Checked Then itemWidth = 30
        GridControl1.Width = Math.Max(DrawingUtils.PixelsToScreen(300 + (_numberOfItems * itemWidth)), XtraScrollableControl1.Width)
        GridControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Stores in _header a Header item whose values are _numberOfItems consecutive dates starting
    ''' at datum. SetColumns reads these dates for column tags and captions.
    ''' </summary>
    Private Sub AddHeader(items As List(Of PrijzenTreeItem), datum As Date)

        _header = New PrijzenTreeItem(_numberOfItems) With {
                .ItemType = PrijsTreeItemType.Header,
                .Omschrijving = String.Empty
            }
        For i = 0 To _numberOfItems - 1
            _header.Values(i) = datum.AddDays(i)
        Next
    End Sub

    ''' <summary>
    ''' Swaps the price controller and free-accommodation provider for fresh instances from the
    ''' Unity root container, disposing the old ones first. It then reloads the action list and
    ''' resets the grid to an empty list headed from today.
    ''' </summary>
    Private Sub usrPrijzenbeheer_OpenDatabase(sender As Object, e As EventArgs) Handles Me.OpenDatabase
        If Not _prijzenController Is Nothing Then
            _prijzenController.Dispose()
            _prijzenController = Nothing
        End If

        If Not _provideFreeAccommodation Is Nothing Then
            _provideFreeAccommodation.Dispose()
            _provideFreeAccommodation = Nothing
        End If


        _prijzenController = Garrofen.Shared.Container.RootContainer.Resolve(Of IPriceController)()
        _provideFreeAccommodation = Garrofen.Shared.Container.RootContainer.Resolve(Of IProvideFreeAccommodation)()


        _acties = ActieLijstController.InstanceGet.FetchAll.ToList

        _currentDate = Date.Now.Date
        Dim data As New List(Of PrijzenTreeItem)
        ' AddHeader runs before SetItems because setting the data source triggers SetColumns,
        ' which reads _header.Values.
        AddHeader(data, _currentDate)
        SetItems(data)
    End Sub

    ''' <summary>
    ''' Rebuilds the day columns of a view from _header. It drops all columns whose field name
    ''' starts with valueColumn, hides other columns except Omschrijving, and adds one column per
    ''' header date.
    ''' </summary>
    Private Sub SetColumns(columns As GridColumnCollection)
        Dim d = _header

        ' The loop walks backwards so removing a column does not shift the indexes still to be
        ' visited.
        For i As Integer = DirectCast(columns, System.Collections.IList).Count - 1 To 0 Step -1
            Dim c = DirectCast(columns, System.Collections.IList)(i)
            If DirectCast(c, GridColumn).FieldName.StartsWith(valueColumn) Then
                columns.Remove(c)
            End If

        Next
        For Each col As GridColumn In columns
            col.AppearanceCell.ForeColor = _foreColor
            col.OptionsFilter.AllowFilter = False
            col.OptionsFilter.FilterPopupMode = FilterPopupMode.CheckedList
            ' Omschrijving stays the first visible column, 200 units wide and fixed to the left,
            ' so it remains in view while the day columns scroll.
            If col.FieldName = "Omschrijving" Then
                col.VisibleIndex = 0
                col.Width = DrawingUtils.PixelsToScreen(200)
                col.OptionsFilter.AllowFilter = True
                col.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
            Else
                col.Visible = False
            End If
        Next

        Dim counter As Integer = 0

        ' Day columns get field names valueColumn followed by their index and visible positions
        ' from 1 upward. With three days, indexes 0, 1 and 2 sit at visible positions 1, 2 and 3.
        For i As Integer = 0 To _numberOfItems - 1
            Dim column As GridColumn
            column = columns.ColumnByFieldName(valueColumn & i.ToString)

            If column Is Nothing Then
                column = columns.AddVisible(valueColumn & i.ToString)
            End If
            column.Visible = True
            counter += 1
            column.VisibleIndex = counter
            ' The Tag keeps the column's date. RowCellStyle reads it to decide weekend shading.
            column.Tag = CType(d.Values(i), Date)
            ' As unbound columns, their cell values come through the CustomUnboundColumnData event
            ' rather than from a bound property.
            column.UnboundType = DevExpress.Data.UnboundColumnType.Object
            column.FieldName = valueColumn & i.ToString
            column.ToolTip = CType(d.Values(i), Date).ToString("ddd dd-MM") & "_" & CStr(counter)
            ' Extra-small mode uses 30-unit columns captioned with the day of the month only and a
            ' numeric editor. Normal mode uses 60 units, a weekday and date caption, and a
            ' currency editor.
            If btnIsExtraSmall.Checked Then
                column.Width = DrawingUtils.PixelsToScreen(30)

                column.Caption = CType(d.Values(i), Date).ToString("dd")
                column.ColumnEdit = UIHelper.getNumericCalcEdit("####")
            Else
                column.ColumnEdit = UIHelper.getCurrencyCalcEdit("d")
                column.Width = DrawingUtils.PixelsToScreen(60)
                column.Caption = CType(d.Values(i), Date).ToString("ddd dd-MM")

            End If
            column.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
            column.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Next


    End Sub

    ''' <summary>
    ''' Runs after each data-source change to set up embedded detail views without tabs or indent,
    ''' turn off automatic column width and rebuild the master view's columns. With automatic width
    ''' off, columns keep the fixed widths SetItems relies on.
    ''' </summary>
    Private Sub GridControl1_DataSourceChanged(sender As Object, e As EventArgs) Handles GridControl1.DataSourceChanged


        GridView1.OptionsDetail.AutoZoomDetail = True
        GridView1.OptionsDetail.AllowZoomDetail = True
        GridView1.OptionsDetail.DetailMode = DetailMode.Embedded
        GridView1.OptionsDetail.ShowDetailTabs = False
        GridView1.OptionsDetail.ShowEmbeddedDetailIndent = DevExpress.Utils.DefaultBoolean.False
        GridView1.OptionsDetail.SmartDetailExpand = True
        GridView1.OptionsView.ColumnAutoWidth = False

        SetColumns(GridView1.Columns)

        GridView1.Appearance.FocusedCell.ForeColor = _foreColor
        GridView1.Appearance.SelectedRow.ForeColor = _foreColor
        GridView1.Appearance.FocusedRow.ForeColor = _foreColor
        ' Focus and selection get transparent backgrounds and the standard fore colour, so they do
        ' not paint their own highlight.
        GridView1.Appearance.FocusedCell.BackColor = Color.Transparent
        GridView1.Appearance.SelectedRow.BackColor = Color.Transparent
        GridView1.Appearance.FocusedRow.BackColor = Color.Transparent
        GridView1.LevelIndent = 0
    End Sub

    ''' <summary>
    ''' Each detail view the grid creates gets the same appearance, the master view's event handlers
    ''' and the same day columns. Its headers are hidden so its cells line up under the master
    ''' header.
    ''' </summary>
    Private Sub GridControl1_ViewRegistered(sender As Object, e As ViewOperationEventArgs) Handles GridControl1.ViewRegistered

        Dim view = DirectCast(e.View, GridView)
        view.OptionsView.ShowColumnHeaders = False

        view.Appearance.FocusedCell.ForeColor = _foreColor
        view.Appearance.SelectedRow.ForeColor = _foreColor
        view.Appearance.FocusedRow.ForeColor = _foreColor
        view.Appearance.FocusedCell.BackColor = Color.Transparent
        view.Appearance.SelectedRow.BackColor = Color.Transparent
        view.Appearance.FocusedRow.BackColor = Color.Transparent

        AddHandler view.RowCellStyle, AddressOf GridView1_RowCellStyle
        AddHandler view.CustomUnboundColumnData, AddressOf GridView1_CustomUnboundColumnData
        AddHandler view.CustomRowFilter, AddressOf GridView1_CustomRowFilter
        AddHandler view.CustomDrawCell, AddressOf GridView1_CustomDrawCell
        AddHandler view.RowCellClick, AddressOf GridView1_RowCellClick
        AddHandler view.CellValueChanged, AddressOf GridView1_CellValueChanged
        AddHandler view.CellValueChanging, AddressOf GridView1_CellValueChanging
        AddHandler view.ShowingEditor, AddressOf GridView1_ShowingEditor
        AddHandler view.PopupMenuShowing, AddressOf GridView1_PopupMenuShowing

        SetColumns(view.Columns)
    End Sub

    ''' <summary>
    ''' Detaches the handlers attached when the detail view was registered.
    ''' </summary>
    Private Sub GridControl1_ViewRemoved(sender As Object, e As ViewOperationEventArgs) Handles GridControl1.ViewRemoved
        Dim view = DirectCast(e.View, GridView)

        RemoveHandler GridView1.PopupMenuShowing, AddressOf GridView1_PopupMenuShowing
        RemoveHandler view.RowCellStyle, AddressOf GridView1_RowCellStyle
        RemoveHandler view.CustomUnboundColumnData, AddressOf GridView1_CustomUnboundColumnData
        RemoveHandler view.CustomRowFilter, AddressOf GridView1_CustomRowFilter
        RemoveHandler view.CustomDrawCell, AddressOf GridView1_CustomDrawCell
        RemoveHandler view.RowCellClick, AddressOf GridView1_RowCellClick
        RemoveHandler view.CellValueChanged, AddressOf GridView1_CellValueChanged
        RemoveHandler view.CellValueChanging, AddressOf GridView1_CellValueChanging
        RemoveHandler view.ShowingEditor, AddressOf GridView1_ShowingEditor
    End Sub

    ''' <summary>
    ''' Chooses each cell's background by row type. Rateplan rows are coloured as their parent, and
    ''' price rows get a lighter shade of their parent's colour. Weekend days are then darkened, and
    ''' the text turns white or black for contrast.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        Dim item As PrijzenTreeItem
        item = DirectCast(DirectCast(sender, GridView).GetRow(e.RowHandle), PrijzenTreeItem)

        If item.ItemType = PrijsTreeItemType.Group Then
            e.Appearance.BackColor = GetColorAccommodatieItem(item, e.Column.FieldName)
        End If
        If item.ItemType = PrijsTreeItemType.AccommodatieItem Then
            e.Appearance.BackColor = GetColorAccommodatieItem(item, e.Column.FieldName)
        End If

        If item.ItemType = PrijsTreeItemType.Rateplan Then
            item = item.Parent
        End If

        ' A Prijs row under an accommodation item lightens that item's per-day colour. Under a
        ' group it lightens the group colour.
        If item.ItemType = PrijsTreeItemType.Prijs Then
            If item.Parent.ItemType = PrijsTreeItemType.AccommodatieItem Then
                e.Appearance.BackColor = Light(GetColorAccommodatieItem(item.Parent, e.Column.FieldName), 0.5)

            ElseIf item.Parent.ItemType = PrijsTreeItemType.Group Then
                e.Appearance.BackColor = Light(Me._groupColor, 0.5)

            End If
        End If



        'Color weekend
        Select Case _weekend
            Case Weekend.FriSat

                If CType(e.Column.Tag, Date).DayOfWeek = DayOfWeek.Saturday Or CType(e.Column.Tag, Date).DayOfWeek = DayOfWeek.Friday Then
                    e.Appearance.BackColor = Dark(e.Appearance.BackColor, 0.1)
                End If
            Case Weekend.SatSun
                ' Weekend.SatSun shades Saturday and Sunday, FriSat shades Friday and
                ' Saturday, and FriSatSun shades Friday to Sunday.
                If CType(e.Column.Tag, Date).DayOfWeek = DayOfWeek.Saturday Or CType(e.Column.Tag, Date).DayOfWeek = DayOfWeek.Sunday Then
                    e.Appearance.BackColor = Dark(e.Appearance.BackColor, 0.1)
                End If
            Case Weekend.FriSatSun
                If CType(e.Column.Tag, Date).DayOfWeek = DayOfWeek.Saturday Or CType(e.Column.Tag, Date).DayOfWeek = DayOfWeek.Friday Or CType(e.Column.Tag, Date).DayOfWeek = DayOfWeek.Sunday Then
                    e.Appearance.BackColor = Dark(e.Appearance.BackColor, 0.1)
                End If
        End Select

        ' Text turns white below 130 and black otherwise. Pure blue (0,0,255) gives about 86 and
        ' gets white text. Yellow (255,255,0) gives about 240 and gets black text.
        If PerceivedBrightness(e.Appearance.BackColor) < 130 Then
            e.Appearance.ForeColor = Color.White
        Else
            e.Appearance.ForeColor = Color.Black
        End If


    End Sub

    ''' <summary>
    ''' Maps a factor clamped to 0–1 onto the range −0.5 to 1 before calling ControlPaint.Light.
    ''' Factor 0.5 becomes −0.5 + 0.5 × 1.5 = 0.25.
    ''' </summary>
    Public Shared Function Light(ByVal color As Color, ByVal factor As Single) As Color
        Dim MinValue As Single = -0.5
        Dim MaxValue As Single = 1
        Return ControlPaint.Light(color, MinValue + MinMax(factor) * (MaxValue - MinValue))
    End Function
    ''' <summary>
    ''' Uses the same mapping for ControlPaint.Dark. The weekend factor 0.1 becomes −0.5 + 0.15 =
    ''' −0.35.
    ''' </summary>
    Public Shared Function Dark(ByVal color As Color, ByVal factor As Single) As Color
        Dim MinValue As Single = -0.5
        Dim MaxValue As Single = 1
        Return ControlPaint.Dark(color, MinValue + MinMax(factor) * (MaxValue - MinValue))
    End Function

    ''' <summary>
    ''' Clamps value into min–max, so 1.4 gives 1 and −0.2 gives 0 with the defaults.
    ''' </summary>
    Public Shared Function MinMax(ByVal value As Single, Optional min As Single = 0, Optional max As Single = 1) As Single
        Return Math.Min(Math.Max(value, min), max)
    End Function

    ''' <summary>
    ''' Hides accommodation-item rows while btnAccommodatieTonen is unchecked. Other rows are left
    ''' to the view's normal filtering, since Handled stays unset for them.
    ''' </summary>
    Private Sub GridView1_CustomRowFilter(sender As Object, e As RowFilterEventArgs) Handles GridView1.CustomRowFilter
        Dim item As PrijzenTreeItem
        item = DirectCast(DirectCast(sender, GridView).GetRow(DirectCast(sender, GridView).GetRowHandle(e.ListSourceRow)), PrijzenTreeItem)
        If item.ItemType = PrijsTreeItemType.AccommodatieItem Then
            If Not btnAccommodatieTonen.Checked Then
                e.Visible = False
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Computes a weighted RGB brightness from 0 to 255. Each channel is widened with CInt first,
    ''' because a Byte product such as 255 × 255 would overflow.
    ''' </summary>
    Private Function PerceivedBrightness(ByVal c As Color) As Integer
        Return CInt(Math.Sqrt(
            CInt(c.R) * c.R * 0.299 +
            CInt(c.G) * c.G * 0.587 +
            CInt(c.B) * c.B * 0.114))
    End Function

    ''' <summary>
    ''' Gives the description column the group colour or light grey. For a day column, the index is
    ''' parsed from the field name, so valueColumn followed by 3 reads Values(3). An accommodation
    ''' value of exactly 1 gives light green, a group value above 0 gives the group colour, and
    ''' anything else gives the occupied colour.
    ''' </summary>
    Private Function GetColorAccommodatieItem(item As PrijzenTreeItem, fieldname As String) As Color

        If fieldname = "Omschrijving" Then
            If item.ItemType = PrijsTreeItemType.Group Then
                Return _groupColor
            Else
                Return _lightGray
            End If
        End If
        ' Integer.Parse throws if the field name is neither Omschrijving nor valueColumn followed
        ' by digits.
        Dim counter As Integer = Integer.Parse(fieldname.Replace(valueColumn, ""))

        If item.ItemType = PrijsTreeItemType.AccommodatieItem Then
            If CInt(item.Values(counter)) = 1 Then Return _lightGreen
        End If
        If item.ItemType = PrijsTreeItemType.Group Then
            If CInt(item.Values(counter)) > 0 Then Return _groupColor
        End If

        Return _occupiedColor

    End Function


End Class
