' Shows a searchable grid of customers drawn from a server-mode source built on the
' KlantenEigenaren query, and reloads it whenever KlantLijstController notifies this control as an
' observer. Each reload disposes the old source, binds a fresh one, and so triggers
' DataSourceChanged, which keeps only a fixed set of columns, captions them and appends a Memo
' column. Land and Taal ids are shown as names through lazily filled caches. Enter or a double
' click opens the focused customer through usrKlant.OpenItem, and a row context menu exports the
' grid to xls or xlsx. Option Compare Text makes the field-name string comparisons below
' case-insensitive.
Option Compare Text

Imports Garrofen.Core
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports DevExpress.Data
Imports DevExpress.Data.Async.Helpers
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraPrinting
Imports Garrofen.ReserveringsProgramma.Controllers


Public Class usrSearchKlanten
	Inherits XtraUserControl
	Implements IObserver(Of List(Of Klant), ViewUpdateArgs)


#Region "Private Members"
	''' <summary>
	''' Replaced on every RefreshData; the previous instance is disposed first.
	''' </summary>
	Private _GarrofenServerModeSource As GarrofenServerModeSource
	''' <summary>
	''' While True, UpdateView ignores notifications and the grid keeps its current data.
	''' </summary>
	Private _stopRefresh As Boolean
	''' <summary>
	''' Set by an Enter KeyDown in the grid and consumed by the matching KeyUp, so an Enter whose
	''' KeyDown went to another control does not open a customer.
	''' </summary>
	Private _allowed As Boolean

	''' <summary>
	''' Filled on first display of each id in CustomColumnDisplayText; RefreshData does not clear
	''' these caches, so names stay cached across reloads.
	''' </summary>
	Private landCache As New Dictionary(Of Integer, String)
	Private taalCache As New Dictionary(Of Integer, String)

	''' <summary>
	''' Even onthouden voor het exporteren naar Excel. Ook een voordeel: niet verwijderd door de Garbage Collector
	''' </summary>
	Private _image As Image

	''' <summary>
	''' Set to Nothing on every RefreshData.
	''' </summary>
	Private _memos As Dictionary(Of Integer, String)
#End Region

	Public Sub New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()
		' The source is not bound to the grid here; RefreshData binds a fresh one.
		Me._GarrofenServerModeSource = New GarrofenServerModeSource(QueryType.KlantenEigenaren)
	End Sub

	Protected Overrides Sub OnCreateControl()
		MyBase.OnCreateControl()
		' Skipped in the designer so design time neither registers with the controller nor changes
		' grid options.
		If Not DesignMode Then
			'Registreer aan het zoekobject om updates terug te krijgen
			KlantLijstController.InstanceGet.AddObserver(Me)
			gridViewReserveringen.OptionsFind.FindPanelLocation = GridFindPanelLocation.GroupPanel
		End If
	End Sub


	Public Sub StopRefresh(byVal stopRefresh As Boolean)
		Me._stopRefresh = stopRefresh
	End Sub

	''' <summary>
	''' Disposes the old source before creating the new one; assigning DataSource raises the view's
	''' DataSourceChanged, which rebuilds the columns each time.
	''' </summary>
	Public Sub RefreshData()
		If Me._GarrofenServerModeSource IsNot Nothing Then
			Me._GarrofenServerModeSource.Dispose()
			Me._GarrofenServerModeSource = Nothing
		End If

		Me._GarrofenServerModeSource = New GarrofenServerModeSource(QueryType.KlantenEigenaren)
		Me.gridReserveringen.DataSource = Me._GarrofenServerModeSource
		Me.gridReserveringen.Refresh()
		Me._memos = Nothing
	End Sub


	Public Sub UpdateView(observable As List(Of Klant), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Klant), ViewUpdateArgs).UpdateView
		' The observed list and the arguments are not used; any notification causes a full reload
		' unless StopRefresh(True) was called.
		If Me._stopRefresh = False Then
			Me.RefreshData()
		End If
	End Sub


	Public Property DisableNotify() As Boolean Implements IObserver(Of List(Of Klant), ViewUpdateArgs).DisableNotify

	Private Sub gridViewReserveringen_KeyDown(sender As Object, e As KeyEventArgs) Handles gridViewReserveringen.KeyDown
		If (e.KeyCode = Keys.Enter) Then
			Me._allowed = True
		End If
	End Sub

	Private Sub gridViewReserveringen_KeyUp(sender As Object, e As KeyEventArgs) Handles gridViewReserveringen.KeyUp
		' Negative handles are not data rows, so they never open a customer.
		If (Me.gridViewReserveringen.FocusedRowHandle >= 0) Then
			If (Me._allowed AndAlso e.KeyCode = Keys.Enter) Then
				Me._allowed = False
				Dim rowObj = Me.gridViewReserveringen.GetRow(Me.gridViewReserveringen.FocusedRowHandle)

				' A server-mode row that has not loaded yet has no ID to open.
				If (TypeOf rowObj Is NotLoadedObject) Then
					Return
				End If

				' Rows can arrive wrapped in a thread-safe proxy; unwrapping gives the
				' QueryableKlantItem the cast below needs.
				If (TypeOf rowObj Is ReadonlyThreadSafeProxyForObjectFromAnotherThread) Then
					rowObj = CType(rowObj, ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow
				End If

				usrKlant.OpenItem(CType(rowObj, QueryableKlantItem).ID, False)
			End If
		End If
	End Sub

#Region "Custom Grid"

	Private Sub gridViewReserveringen_RowClick(sender As Object, e As RowClickEventArgs) Handles gridViewReserveringen.RowClick

		' The event args are cast to MouseEventArgs for the click count; more than one click means
		' a double click.
		If CType(e, MouseEventArgs).Clicks > 1 Then
			Dim rowObj = Me.gridViewReserveringen.GetRow(e.RowHandle)

			If (rowObj Is Nothing OrElse TypeOf rowObj Is NotLoadedObject) Then
				Return
			End If

			If (TypeOf rowObj Is ReadonlyThreadSafeProxyForObjectFromAnotherThread) Then
				rowObj = CType(rowObj, ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow
			End If

			usrKlant.OpenItem(CType(rowObj, QueryableKlantItem).ID, False)
		End If
	End Sub

	''' <summary>
	''' Grid opmaken, kolommen zichtbaar maken
	''' </summary>
	Private Sub gridViewReserveringen_DataSourceChanged(sender As Object, e As EventArgs) Handles gridViewReserveringen.DataSourceChanged
		Dim names As New List (Of String)()
		' Iterates backwards because Case Else removes columns; going forwards, removing index 2
		' would shift index 3 into 2 and skip it.
		For i As Integer = Me.gridViewReserveringen.Columns.Count - 1 To 0 Step -1
			Dim c = Me.gridViewReserveringen.Columns(i)
			With c
				' Every name is added first and removed again in Case Else, so names ends up
				' holding only the kept columns.
				names.Add(c.FieldName)

				Select Case c.FieldName
					Case "Code"
						c.VisibleIndex = 0
						c.Caption = My.Resources.UIStrings.Nummer
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
						' Custom sort hands ordering to CustomColumnSort, which compares numeric
						' codes as integers.
						.SortMode = ColumnSortMode.Custom


					Case "Bedrijfsnaam"
						c.VisibleIndex = 1
						c.Caption = My.Resources.UIStrings.Bedrijfsnaam
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains

					Case "Contactpersoon"
						c.VisibleIndex = 1
						c.Caption = My.Resources.UIStrings.Contactpersoon
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains

					Case "Adres"
						c.VisibleIndex = 4
						c.Caption = My.Resources.UIStrings.Adres
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains

					Case "Postcode"
						c.VisibleIndex = 6
						c.Caption = My.Resources.UIStrings.Postcode
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains

					Case "Woonplaats"
						c.VisibleIndex = 7
						c.Caption = My.Resources.UIStrings.Plaats
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains

					Case "Land"
						c.VisibleIndex = 8
						.FilterMode = ColumnFilterMode.DisplayText
						c.Caption = My.Resources.UIStrings.Land
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
						' Exports the display text, so the Excel file gets land names rather than
						' ids.
						.RealColumnEdit.ExportMode = ExportMode.DisplayText

					Case "Taal"
						c.VisibleIndex = 9
						.FilterMode = ColumnFilterMode.DisplayText
						c.Caption = My.Resources.UIStrings.Taal
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
						.RealColumnEdit.ExportMode = ExportMode.DisplayText
					Case "TelefoonThuis"
						c.VisibleIndex = 10
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
						c.Caption = My.Resources.UIStrings.Telefoon
					Case "TelefoonMobiel"
						c.VisibleIndex = 11
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
						c.Caption = My.Resources.UIStrings.Mobiel
					Case "Fax"
						c.VisibleIndex = 12
						c.Caption = My.Resources.UIStrings.Fax
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains

					Case "Email"
						c.VisibleIndex = 13
						c.Caption = My.Resources.UIStrings.Email
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains

					Case "NaamRekeninghouder"
						c.VisibleIndex = 14
						c.Caption = My.Resources.UIStrings.Rekeninghouder
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains

					Case "BankrekeningNummer"
						c.VisibleIndex = 15
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
						c.Caption = My.Resources.UIStrings.Rekeningnummer

					Case "Btwnr"
						c.VisibleIndex = 16
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
						c.Caption = My.Resources.UIStrings.BtwNummer
					Case "CreatedOn"
						c.VisibleIndex = 17
						.FilterMode = ColumnFilterMode.DisplayText
						.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
						c.Caption = My.Resources.UIStrings.Aanmaakdatum
					Case Else
						'Verstoppen
						Me.gridViewReserveringen.Columns.RemoveAt(i)
						names.Remove(c.FieldName)
				End Select
			End With
		Next

		' Limits the find panel to the kept columns; Memo is added afterwards and is therefore not
		' in this list.
		Me.gridViewReserveringen.OptionsFind.FindFilterColumns = String.Join(";", names)

		'GEEN custom unbound column in server tableadapter vandaar:
		Dim memoCol = Me.gridViewReserveringen.Columns.AddField("Memo")
		' A high index places Memo after all other visible columns.
		memoCol.VisibleIndex = 258
		memoCol.Caption = My.Resources.UIStrings.Memo
		memoCol.ColumnEdit = New RepositoryItemTextEdit()
		memoCol.ColumnEdit.ExportMode = ExportMode.DisplayText
		memoCol.FilterMode = ColumnFilterMode.DisplayText
		memoCol.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
		memoCol.OptionsFilter.AllowFilter = True
		memoCol.OptionsColumn.AllowIncrementalSearch = True
		' Memo is an unbound string column because the server-mode source has no such field.
		memoCol.UnboundType = UnboundColumnType.String
		memoCol.GroupInterval = ColumnGroupInterval.Value
		memoCol.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)

		Me.gridViewReserveringen.BestFitColumns()
	End Sub

	Private Sub gridViewReserveringen_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles gridViewReserveringen.CustomColumnDisplayText
		' Skips unloaded values and the Memo column; only Land and Taal get their display text
		' replaced.
		If e.ListSourceRowIndex >= 0 AndAlso Not TypeOf e.Value Is NotLoadedObject AndAlso e.Column.FieldName <> "Memo" Then

			If e.Column.FieldName = "Land" Then

				' The value is cast as an integer id; zero or a negative id leaves the grid's
				' default text in place.
				Dim landId As Integer = CType(e.Value, Integer)

				If landId > 0 AndAlso Not landCache.ContainsKey(landId) Then

					' Looked up only on the first occurrence; for example, 50 rows with land id 3
					' cause one lookup and 49 cache hits.
					Dim land = LandLijstController.FindByiD(CType(e.Value, Integer), Nothing)
					landCache.Add(landId, land.Landnaam)
				End If

				If landId > 0 Then e.DisplayText = landCache(landId)
			ElseIf e.Column.FieldName = "Taal" Then

				Dim taalId As Integer = CType(e.Value, Integer)
				If taalId > 0 AndAlso Not taalCache.ContainsKey(taalId) Then

					Dim taal = TaalLijstController.FindById(CType(e.Value, Integer))
					taalCache.Add(taalId, taal.Omschrijving)
				End If

				If (taalId > 0) Then e.DisplayText = taalCache(taalId)
			End If
		End If
	End Sub

	Private Sub gridViewReserveringen_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles gridViewReserveringen.PopupMenuShowing
		Dim hi As GridHitInfo = Me.gridViewReserveringen.CalcHitInfo(e.Point)
		If hi.InRow Then
			Me.gridViewReserveringen.FocusedRowHandle = hi.RowHandle

			Dim menu = New GridViewMenu(Me.gridViewReserveringen)
			' Kept in a field, as the doc comment above states, while the menu items use it.
			Me._image = My.Resources.svgImages.objects_exchange.Render(New Size(16, 16))
			Dim el2003 = New DXMenuItem(My.Resources.UIStrings.ExportNaarExcel2003, AddressOf ExportToExcel2003, Me._image)
			el2003.BeginGroup = True
			menu.Items.Add(el2003)
			menu.Items.Add(New DXMenuItem(My.Resources.UIStrings.ExportNaarExcel2007, AddressOf ExportToExcel2007, Me._image))
			e.Menu = menu
			' Shown at the hit point of the right click, on the row just focused above.
			menu.Show(hi.HitPoint)
		End If
	End Sub
	Private Sub ExportToExcel2003(ByVal sender As Object, ByVal e As EventArgs)
		Try
			Using dialog As SaveFileDialog = New SaveFileDialog() With {.DefaultExt = ".xls", .Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"}

				If dialog.ShowDialog() = DialogResult.OK Then
					' Values are exported as values, except in columns whose editor sets
					' ExportMode to DisplayText (Land, Taal and Memo).
					Dim opts As XlsExportOptions = New XlsExportOptions(TextExportMode.Value, False, False)
					Me.gridViewReserveringen.ExportToXls(dialog.FileName, opts)
				End If
			End Using
		Catch ex As Exception
			' Any failure, including from the dialog or the write, is shown in a message box
			' instead of propagating.
			XtraMessageBox.Show(Me, ex.Message)
		End Try
	End Sub

	Private Sub ExportToExcel2007(ByVal sender As Object, ByVal e As EventArgs)
		Try
			Using dialog As SaveFileDialog = New SaveFileDialog() With {.DefaultExt = ".xlsx", .Filter = "xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"}

				If dialog.ShowDialog() = DialogResult.OK Then
					Dim opts As XlsxExportOptions = New XlsxExportOptions(TextExportMode.Value, False, False)
					Me.gridViewReserveringen.ExportToXlsx(dialog.FileName, opts)
				End If
			End Using
		Catch ex As Exception
			XtraMessageBox.Show(Me, ex.Message)
		End Try
	End Sub

	Private Sub gridViewReserveringen_CustomColumnSort(sender As Object, e As CustomColumnSortEventArgs) Handles gridViewReserveringen.CustomColumnSort
		Select Case e.Column.FieldName
			Case "Code"

				' With both values numeric, "9" sorts before "10", whereas text order would put
				' "10" first; otherwise Handled stays False and the grid uses its default
				' comparison.
				If IsNumeric(e.Value1) AndAlso IsNumeric(e.Value2) Then
					Dim int1 As Integer = CInt(e.Value1)
					Dim int2 As Integer = CInt(e.Value2)
					e.Result = int1.CompareTo(int2)
					e.Handled = True
				End If

		End Select
	End Sub


#End Region

End Class
