' Shows a list of records in a DevExpress grid and maps the navigation overrides of
' MasterSlaveControl onto the grid's GridView. Before a row reaches the overridable hooks
' ActiveRowChanged and OpenItem, any thread-safe proxy produced by async loading is unwrapped to
' its original object. Column layout is restored from the current user's registry on the first
' data-source change and saved back on every later layout event. SetDatasource remembers the
' focused row across reloads, and AsyncCompleted applies it once background loading has finished.
' TitleCaseTextEdit adjusts the first character while typing and keeps the caret in place.
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraPrinting
Imports Microsoft.Win32
Imports Garrofen.[Shared]

Partial Public Class MasterSlaveControlGrid
    Inherits MasterSlaveControl

    ''' <summary>
    ''' Stays False until the first DataSourceChanged has built the columns and restored the layout;
    ''' until then the Layout handler writes nothing to the registry.
    ''' </summary>
    Private _secondLoad As Boolean
    ''' <summary>
    ''' Icon rendered on each popup and shared by both export menu items.
    ''' </summary>
    Private _image As Image
    ''' <summary>
    ''' Row handle to refocus once async loading completes; -1 means nothing is pending.
    ''' </summary>
    Private _selectRow As Integer = -1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'to force a refresh to recalc the totals
        GridView1.OptionsBehavior.KeepFocusedRowOnUpdate = True

    End Sub

    ''' <summary>
    ''' Rows still loading on the background thread are skipped, so the hooks only ever receive a
    ''' loaded object, unwrapped from its proxy. ActiveRowChanged runs before
    ''' OnAfterActiveRowChanged.
    ''' </summary>
    Private Sub UltraGrid1_AfterSelectChange(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Dim datarow As Object = GridView1.GetRow(e.FocusedRowHandle)
        If TypeOf datarow IsNot DevExpress.Data.NotLoadedObject Then  ' Not loaded because gridview is waiting for background thread that complets loading
            If TypeOf datarow Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
                datarow = CType(datarow, DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow
            End If
            ActiveRowChanged(datarow)
            OnAfterActiveRowChanged()
        End If
    End Sub

    Public Overrides Sub Eerste()
        GridView1.MoveFirst()
    End Sub

    Public Overrides Sub Laatste()
        GridView1.MoveLast()
    End Sub

    Public Overrides Sub Vorige()
        GridView1.MovePrev()
    End Sub

    Public Overrides Sub Volgende()
        GridView1.MoveNext()
    End Sub

    ''' <summary>
    ''' The item number is passed to the grid as a row handle.
    ''' </summary>
    Public Overrides Sub NaarItem(ByVal item As Integer)
        GridView1.SelectRow(item)
    End Sub

    Public Overrides Function GetRowCount() As Integer
        Return GridView1.RowCount
    End Function

    ''' <summary>
    ''' Converts the zero-based handle to a one-based position, e.g. handle 4 gives 5; a negative
    ''' handle, meaning no data row is focused, gives 0.
    ''' </summary>
    Public Overrides Function GetActiveRowNumber() As Integer
        If GridView1.FocusedRowHandle < 0 Then
            Return 0
        End If
        Return GridView1.FocusedRowHandle + 1
    End Function

    Public Overloads Overrides Sub OpenItem()
        ' Only data rows (non-negative handles) are opened, and the row is passed as GetFocusedRow
        ' returns it, without the proxy unwrapping used by double click and Enter.
        If GridView1.FocusedRowHandle >= 0 Then
            OpenItem(GridView1.GetFocusedRow())
        End If
    End Sub

    ''' <summary>
    ''' Opens the key with write access under HKEY_CURRENT_USER; returns True only if it exists
    ''' there.
    ''' </summary>
    Private Function DoesKeyExist(ByVal key As String) As Boolean
        If Registry.CurrentUser.OpenSubKey(key, True) Is Nothing Then
            Return False
        End If
        Return True
    End Function

    Private Function RegistryKey() As String
        ' GetName is appended so each derived grid keeps its own layout; with the base GetName
        ' this throws.
        Return "Software\Garrofen\Reserveringen\v4.2\" & GetName()
    End Function

    Private Sub GridView1_DataSourceChanged(sender As Object, e As EventArgs) Handles GridView1.DataSourceChanged
        ' Runs once per instance; later data-source changes keep the current columns and layout.
        If Not _secondLoad Then
            InitializeMasterGrid(GridView1.Columns)
            If DoesKeyExist(RegistryKey()) Then
                GridView1.RestoreLayoutFromRegistry(RegistryKey())
            End If
            ' Set only after the restore, so saving in the Layout handler starts from here.
            _secondLoad = True
        End If
    End Sub

    Private Sub GridView1_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridView1.RowClick
        ' A single click does nothing; three or more clicks are marked handled and ignored;
        ' exactly two clicks open the focused data row.
        If e.Clicks < 2 Then
            Return
        End If
        If e.Clicks > 2 Then
            e.Handled = True
            Return
        End If
        If GridView1.FocusedRowHandle >= 0 Then
            Dim datarow As Object = GridView1.GetFocusedRow()
            If TypeOf datarow Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
                datarow = CType(datarow, DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow
            End If
            OpenItem(datarow)
        End If
    End Sub

    Private Sub UltraGrid1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' Enter opens the focused data row the same way a double click does.
        If GridView1.FocusedRowHandle >= 0 Then
            If e.KeyCode = Keys.Enter Then
                Dim datarow As Object = GridView1.GetFocusedRow()
                If TypeOf datarow Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
                    datarow = CType(datarow, DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow
                End If
                OpenItem(datarow)
            End If
        End If
    End Sub

    Private Sub gridViewReserveringen_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        ' The custom menu is shown only for right-clicks over a row; elsewhere the grid's default
        ' menu is left alone. The clicked row is focused first, so the active row matches the row
        ' being exported from.
        Dim hit As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = GridView1.CalcHitInfo(e.Point)
        If hit.InRow Then
            GridView1.FocusedRowHandle = hit.RowHandle
            Dim menu As GridViewMenu = New GridViewMenu(GridView1)
            _image = DevExpress.Utils.Svg.SvgImageExtension.Render(My.Resources.svgImages.objects_exchange, New Size(16, 16))
            Dim itm As DXMenuItem = New DXMenuItem(Garrofen.Dto.Resources.ResourceStrings.ExportTo2003Excel, AddressOf ExportToExcel2003, _image)
            ' Starts a separator group before the two export entries.
            itm.BeginGroup = True
            menu.Items.Add(itm)
            menu.Items.Add(New DXMenuItem(Garrofen.Dto.Resources.ResourceStrings.ExportTo2007Excel, AddressOf ExportToExcel2007, _image))
            e.Menu = menu
            menu.Show(hit.HitPoint)
        End If
    End Sub

    ''' <summary>
    ''' Exports the whole view to the chosen .xls file with TextExportMode.Value, writing cell
    ''' values rather than display text. Any exception is shown in a message box and not rethrown.
    ''' </summary>
    Private Sub ExportToExcel2003(sender As Object, e As EventArgs)
        Try
            Using save As SaveFileDialog = New SaveFileDialog() With {
                .DefaultExt = ".xls",
                .Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"
            }
                If save.ShowDialog() = DialogResult.OK Then
                    GridView1.ExportToXls(save.FileName, New XlsExportOptions(TextExportMode.Value, False, False))
                End If
            End Using
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the .xls export but writes .xlsx.
    ''' </summary>
    Private Sub ExportToExcel2007(sender As Object, e As EventArgs)
        Try
            Using save As SaveFileDialog = New SaveFileDialog() With {
                .DefaultExt = ".xlsx",
                .Filter = "xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"
            }
                If save.ShowDialog() = DialogResult.OK Then
                    GridView1.ExportToXlsx(save.FileName, New XlsxExportOptions(TextExportMode.Value, False, False))
                End If
            End Using
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Public ReadOnly Property Datasource() As Object
        Get
            Return GridView1.DataSource
        End Get
    End Property

    ''' <summary>
    ''' Reassigning the same server-mode source refreshes it instead of running the query again; any
    ''' other value replaces the data source. Afterwards the hooks are told about the current row
    ''' and the new row count.
    ''' </summary>
    Public Sub SetDatasource(ByVal value As Object, ByVal reselectRow As Boolean)
        Dim focussedRow As Integer = GridView1.FocusedRowHandle
        If GridControl1.DataSource Is value AndAlso TypeOf value Is GarrofenServerModeSource Then
            ' Do not reload query...
            CType(GridControl1.DataSource, GarrofenServerModeSource).Refresh()
        Else
            GridControl1.DataSource = value
        End If
        ' Clamps the old focus to the last row, e.g. old handle 7 with 5 rows gives handle 4.
        GridView1.FocusedRowHandle = System.Math.Min(GridView1.RowCount - 1, focussedRow)
        ' Keeps the unclamped handle so AsyncCompleted can refocus it once async rows exist.
        _selectRow = focussedRow

        Dim datarow As Object = GridView1.GetRow(GridView1.FocusedRowHandle)

        If TypeOf datarow Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
            datarow = CType(datarow, DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow
        End If

        ActiveRowChanged(datarow)
        OnAfterRowCountChanged()
    End Sub

    ''' <summary>
    ''' Forwards to the overridable hook; the base hook does nothing.
    ''' </summary>
    Private Sub GridView1_CustomColumnSort(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnSortEventArgs) Handles GridView1.CustomColumnSort
        CustomColumnSort(sender, e)
    End Sub

    Private Sub GridView1_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        CustomColumnDisplayText(sender, e)
    End Sub

    Private Sub GridView1_CustomUnboundColumnData(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
        CustomUnboundColumnData(sender, e)
    End Sub

    ''' <summary>
    ''' Empty by default; overrides supply values for unbound columns.
    ''' </summary>
    Public Overridable Sub CustomUnboundColumnData(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs)
    End Sub

    Public Overridable Sub LayoutUpgrade(ByVal sender As Object, ByVal e As DevExpress.Utils.LayoutUpgradeEventArgs)
    End Sub

    Public Overridable Sub CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs)
    End Sub

    Public Overridable Sub CustomColumnSort(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnSortEventArgs)
    End Sub

    ''' <summary>
    ''' The base versions throw, so derived classes must override this, ActiveRowChanged, OpenItem
    ''' and GetName. They are called on the first data source, on focus and data-source changes, on
    ''' double click or Enter, and when building the registry key.
    ''' </summary>
    Public Overridable Sub InitializeMasterGrid(ByVal gridColumns As GridColumnCollection)
        Throw New NotImplementedException()
    End Sub

    Public Overridable Sub ActiveRowChanged(ByVal listObject As Object)
        Throw New NotImplementedException()
    End Sub

    Public Overridable Overloads Sub OpenItem(ByVal listObject As Object)
        Throw New NotImplementedException()
    End Sub

    Public Overridable Function GetName() As String
        Throw New NotImplementedException()
    End Function

    Private Sub GridView1_Layout(sender As Object, e As EventArgs) Handles GridView1.Layout
        ' Saves every layout change (column order, width, sorting) once the first load has
        ' restored the stored layout.
        If _secondLoad Then
            GridView1.SaveLayoutToRegistry(RegistryKey())
        End If
    End Sub

    Private Sub GridView1_LayoutUpgrade(sender As Object, e As LayoutUpgradeEventArgs) Handles GridView1.LayoutUpgrade
        LayoutUpgrade(sender, e)
    End Sub

    Private Sub GridView1_AsyncCompleted(sender As Object, e As EventArgs) Handles GridView1.AsyncCompleted
        ' A pending handle below -1 is clamped to 0, the first row. If that row is still not
        ' loaded, _selectRow stays set and is tried again on the next AsyncCompleted.
        If _selectRow <> -1 Then
            If _selectRow < 0 Then
                _selectRow = 0
            End If
            Dim datarow As Object = GridView1.GetRow(_selectRow)
            If TypeOf datarow IsNot DevExpress.Data.NotLoadedObject Then
                If TypeOf datarow Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
                    datarow = CType(datarow, DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow
                End If

                ' Notifies the hooks before moving focus and selection, then clears the pending
                ' handle so it applies only once.
                ActiveRowChanged(datarow)
                OnAfterRowCountChanged()

                GridView1.FocusedRowHandle = _selectRow
                GridView1.SelectRow(_selectRow)

                _selectRow = -1
            End If
        End If
    End Sub

End Class

''' <summary>
''' Text editor whose EditValueChanging handler can replace the new value with its FirstCharToUpper
''' form while keeping the caret where the user was typing.
''' </summary>
Public Class TitleCaseTextEdit
    Inherits DevExpress.XtraEditors.TextEdit

    ''' <summary>
    ''' Caret position carried from EditValueChanging to EditValueChanged; -1 means nothing to
    ''' restore.
    ''' </summary>
    Private selStart As Integer = -1

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub TitleCaseTextEdit_EditValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles MyBase.EditValueChanging
        selStart = -1
        Dim t As DevExpress.XtraEditors.TextEdit = CType(sender, DevExpress.XtraEditors.TextEdit)
        If e.NewValue IsNot Nothing Then
            Dim newText As String = e.NewValue.ToString()
            Dim titleCase As Boolean = False
            Dim changedText As String = newText.FirstCharToUpper()
            ' The converted text is used only when it differs from the typed text by letter case
            ' alone, compared ordinal ignoring case.
            If String.Equals(newText, changedText, StringComparison.OrdinalIgnoreCase) Then titleCase = True
            If titleCase Then
                ' Caret is saved before the value is replaced so EditValueChanged can put it back.
                selStart = t.SelectionStart
                e.NewValue = changedText
                e.Cancel = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the caret saved in EditValueChanging, then clears it so an unrelated change leaves
    ''' the caret alone.
    ''' </summary>
    Private Sub TitleCaseTextEdit_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EditValueChanged
        Dim t As DevExpress.XtraEditors.TextEdit = CType(sender, DevExpress.XtraEditors.TextEdit)
        If selStart <> -1 Then
            t.SelectionStart = selStart
            selStart = -1
        End If
    End Sub
End Class
