' Builds a pivot-grid analysis of reservation list items, with layouts that can be saved,
' restored, deleted and marked as favorites, plus export to Excel and to the clipboard. The
' controller, the layout combo box and the save/delete buttons are rebuilt by FillAnalyses, which
' runs both when the control is created and whenever new data is bound through DataSource. Lookup
' dictionaries for countries, languages and rate plans are loaded once and turn stored IDs into
' names in field headers. Payment-method columns are unbound fields named "betaalwijze_<id>" that
' get real amounts only while BarCheckItem1 is checked. Option Compare Text makes the = and <>
' string comparisons, such as those against ResourceStrings.NewLayout, case-insensitive.
Option Compare Text
Imports System.IO
Imports System.Text
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPrinting
Imports Garrofen.Business.Interfaces
Imports Garrofen.Dto.Resources
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Partial Public Class ursReserveringenMining
  Inherits XtraUserControl

  ''' <summary>
  ''' Nothing is loaded in the designer. Lookup failures are swallowed, so any dictionary not
  ''' reached stays Nothing, which the display-text handler checks before use.
  ''' </summary>
  Protected Overrides Sub OnCreateControl()
	MyBase.OnCreateControl()
	If Not DesignMode Then
	  Call FillAnalyses()
	  Try
		' The three loads share one Try, so if the country load or its ToDictionary throws (for
		' example on a duplicate ID), _talen and _rateplans are never assigned either.
		_landen = LandLijstController.InstanceGet().FetchAll().ToDictionary(Function(l) l.ID)
		_talen = TaalLijstController.InstanceGet().FetchAll().ToDictionary(Function(l) l.ID)
		_rateplans = RateplanLijstController.InstanceGet().FetchAll().ToDictionary(Function(r) r.ID)
	  Catch ex As Exception
	  End Try
	End If
  End Sub

  ''' <summary>
  ''' Rebuilds the analysis controller and the layout list from scratch. Without a connection string
  ''' the old controller is still disposed, but controller stays Nothing and the combo box and
  ''' button states are left untouched.
  ''' </summary>
  Private Sub FillAnalyses()
	If controller IsNot Nothing Then
	  controller.Dispose()
	  controller = Nothing
	End If
	If Not String.IsNullOrWhiteSpace(DatabaseController.ConnectionString) Then
	  controller = New AnalyseBeheerController
	  controller.FillAnalyses(AnalyseType.Reserveringen)
	  Dim lst As List(Of AnalyseItem) = controller.GetAnalyses(AnalyseType.Reserveringen)
	  With CType(cmbLayout.Edit, RepositoryItemComboBox)
		.Items.Clear()
		' Saved layouts are AnalyseItem objects shown by their Naam. Any other value, such as the
		' trailing new-layout string, is shown as plain text.
		AddHandler .CustomDisplayText, Sub(s As Object, e As CustomDisplayTextEventArgs)
										 If e.Value Is Nothing OrElse Not TypeOf e.Value Is AnalyseItem Then
										   e.DisplayText = CStr(e.Value)
										 Else
										   e.DisplayText = CType(e.Value, AnalyseItem).Naam
										 End If
									   End Sub
		For Each item In lst
		  .Items.Add(item)
		Next
		' This last entry is a plain string rather than an AnalyseItem, and the other handlers
		' detect it by comparing the edit value's ToString with ResourceStrings.NewLayout.
		.Items.Add(ResourceStrings.NewLayout)
	  End With
	  ' Each button is enabled according to the current user's permission for the matching action
	  ' key. Save and save-as share the same key.
	  btnOpslaan.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_NewEdit")
	  btnOpslaanAls.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_NewEdit")
	  btnVerwijderen.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_Delete")
	  BarButtonItem2.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Favorites_NewEdit")
	End If
  End Sub

  Private Property DataSource As IEnumerable(Of ReserveringLijstItem)
	Get
	  Return CType(PivotGridControl1.DataSource, List(Of ReserveringLijstItem))
	End Get
	Set(value As IEnumerable(Of ReserveringLijstItem))
	  ' New data makes any payment amounts already computed out of date, so the check item's
	  ' caption is switched to the text that asks for a recalculation.
	  If BarCheckItem1.Checked Then
		BarCheckItem1.Caption = ResourceStrings.CalculatePaymentMethodsReservationsChanged
	  End If
	  Call FillAnalyses()
	  PivotGridControl1.DataSource = value
	  PivotGridControl1.RefreshData()
	End Set
  End Property

  ''' <summary>
  ''' Replaces the raw ID shown for the Taal, Land and ToegepasteRateplan fields with a description
  ''' from the matching dictionary. For example, a Land value whose ID is in _landen shows that
  ''' entry's Landnaam. Unknown IDs and other fields keep the default text, and any exception leaves
  ''' the text unchanged.
  ''' </summary>
  Private Sub PivotGridControl1_FieldValueDisplayText(sender As Object, e As PivotFieldDisplayTextEventArgs) Handles PivotGridControl1.FieldValueDisplayText
	If e.Field IsNot Nothing Then
	  Try
		If e.Field.FieldName = "Taal" AndAlso _talen IsNot Nothing AndAlso _talen.ContainsKey(e.Value) Then
		  e.DisplayText = _talen.Item(e.Value).Omschrijving
		End If
		If e.Field.FieldName = "Land" AndAlso _landen IsNot Nothing AndAlso _landen.ContainsKey(e.Value) Then
		  e.DisplayText = _landen.Item(e.Value).Landnaam
		End If
		If e.Field.FieldName = "ToegepasteRateplan" AndAlso _rateplans IsNot Nothing AndAlso _rateplans.ContainsKey(e.Value) Then
		  e.DisplayText = _rateplans.Item(e.Value).Naam
		End If
	  Catch ex As Exception
	  End Try
	End If
  End Sub

#Region "Standaard export- en layoutacties"
  Private Sub CreateBarBaseItem1_ItemClick(sender As Object, e As ItemClickEventArgs)
	ChartControl1.SeriesTemplate.ChangeView(CType(47, DevExpress.XtraCharts.ViewType))
  End Sub

  Private Sub ExportToExcel2003(sender As Object, e As EventArgs)
	Try
	  ' A failed dialog or export is reported to the user with the exception message instead of
	  ' being passed on.
	  Using ofd As New SaveFileDialog
		ofd.DefaultExt = ".xls"
		ofd.Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"
		If ofd.ShowDialog() = DialogResult.OK Then
		  PivotGridControl1.ExportToXls(ofd.FileName, New XlsExportOptions(TextExportMode.Value, False, False))
		End If
	  End Using
	Catch ex As Exception
	  XtraMessageBox.Show(Me, ex.Message)
	End Try
  End Sub

  Private Sub ExportToExcel2007(sender As Object, e As EventArgs)
	Try
	  Using ofd As New SaveFileDialog
		ofd.DefaultExt = ".xlsx"
		ofd.Filter = "xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"
		If ofd.ShowDialog() = DialogResult.OK Then
		  Dim options As New XlsxExportOptions(TextExportMode.Value, False, False)
		  PivotGridControl1.ExportToXlsx(ofd.FileName, options)
		End If
	  End Using
	Catch ex As Exception
	  XtraMessageBox.Show(Me, ex.Message)
	End Try
  End Sub

  Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
	ExportToExcel2003(sender, e)
  End Sub

  Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
	ExportToExcel2007(sender, e)
  End Sub

  Private Sub btnOpslaan_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpslaan.ItemClick
	Dim item As Analyse
	' A missing selection or the new-layout entry creates a new Analyse. Otherwise the stored
	' record for the selected item is loaded and overwritten.
	If cmbLayout.EditValue Is Nothing OrElse cmbLayout.EditValue.ToString = ResourceStrings.NewLayout Then
	  item = New Analyse
	Else
	  Dim item2 As AnalyseItem = cmbLayout.EditValue
	  item = controller.GetAnalyse(item2.ID)
	End If
	item.Naam = txtNaam.EditValue
	item.Type = AnalyseType.Reserveringen
	Using ms As New MemoryStream
	  PivotGridControl1.SaveLayoutToStream(ms, DevExpress.Utils.OptionsLayoutBase.FullLayout)
	  ' GetBuffer returns the stream's whole internal buffer, which can be longer than the bytes
	  ' actually written.
	  item.Layout = ms.GetBuffer()    'ToArray is also possible
	End Using
	controller.SaveAnalyse(item)
	' Reloading the list makes a new or renamed layout appear in the combo box.
	FillAnalyses()
  End Sub

  Private Sub btnOpslaanAls_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpslaanAls.ItemClick
	Dim naam As Object = ""
	' ShowInputBox returns the typed name through the ByRef naam argument. Cancelling saves
	' nothing.
	If frmInputbox.ShowInputBox(ResourceStrings.EnterName, ResourceStrings.EnterNameForReport, "", naam) = DialogResult.OK Then
	  Dim item As Analyse
	  item = New Analyse
	  item.Naam = naam
	  item.Type = AnalyseType.Reserveringen
	  Using ms As New MemoryStream
		PivotGridControl1.SaveLayoutToStream(ms, DevExpress.Utils.OptionsLayoutBase.FullLayout)
		item.Layout = ms.GetBuffer()    'ToArray is also possible
	  End Using
	  controller.SaveAnalyse(item)
	  FillAnalyses()
	End If
  End Sub

  Private Sub btnVerwijderen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVerwijderen.ItemClick
	' Only a saved layout can be deleted. The list is reloaded and the selection cleared even when
	' the user answers No.
	If cmbLayout.EditValue IsNot Nothing AndAlso cmbLayout.EditValue.ToString <> ResourceStrings.NewLayout Then
	  Dim item2 As AnalyseItem = cmbLayout.EditValue
	  If XtraMessageBox.Show(Me, String.Format(ResourceStrings.AreYouSureDeleteLayout, item2.Naam), ResourceStrings.DeleteLayoutQ, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
		Dim item3 = controller.GetAnalyse(item2.ID)
		controller.DeleteAnalyse(item3)
	  End If
	  FillAnalyses()
	  txtNaam.EditValue = ""
	  cmbLayout.EditValue = Nothing
	End If
  End Sub

  Private Sub cmbLayout_EditValueChanged(sender As Object, e As EventArgs) Handles cmbLayout.EditValueChanged
	' Picking the new-layout entry only clears the name box. The grid keeps its current layout.
	If cmbLayout.EditValue Is Nothing OrElse cmbLayout.EditValue.ToString = ResourceStrings.NewLayout Then
	  txtNaam.EditValue = ""
	Else
	  ' The previous cursor is restored in Finally, which also covers the early Exit Sub when the
	  ' value is not an AnalyseItem.
	  Dim c = Cursor.Current
	  Try
		Cursor.Current = Cursors.WaitCursor
		Dim layout As AnalyseItem = TryCast(cmbLayout.EditValue, AnalyseItem)
		If layout Is Nothing Then
		  Exit Sub
		End If
		txtNaam.EditValue = layout.Naam
		Using ms As New MemoryStream(controller.GetAnalyse(layout.ID).Layout)
		  RestoreLayout(ms)
		End Using
	  Finally
		Cursor.Current = c
	  End Try
	End If
  End Sub

  ''' <summary>
  ''' Applies a serialized full layout, then adds back any of the listed designer fields that are no
  ''' longer in the grid's field collection, so that each of them stays available after restoring a
  ''' layout that lacked it.
  ''' </summary>
  Private Sub RestoreLayout(stream As MemoryStream)
	PivotGridControl1.RestoreLayoutFromStream(stream, DevExpress.Utils.OptionsLayoutBase.FullLayout)
	Dim ls = {fieldArrangement, fieldKleur1, fieldStatusText1, fieldEigenKemerk1, fieldLabel1, fieldOpenstaand1, fieldAccommodaties2, fieldAantalPersonen1,
	  fieldTotaalInclusiefBtw1, fieldBetaald1, fieldStatus1, fieldBron, fieldAantalHuisdieren, fieldVlag1, fieldBetaaldatum, fieldAankomstdatumDag, fieldAankomstdatum3, fieldAankomstdatum2, fieldFactuurnummer,
	  fieldAankomstdatum, Factuurdatum, fieldFactuurDatum3, fieldFactuurDatum2, fieldFactuurDatum1, fieldDatum1, fieldDatum, Week, Weekend, fieldVakantie,
	  Midweek, LangerDanWeek, Overig, fieldAantalGastNachten, fieldAantalNachten,
	  fieldHuurExclusief, fieldHuurExclusiefLangerDanWeek, fieldHuurExclusiefMidWeek, fieldHuurExclusiefOverig, fieldHuurExclusiefWeek, fieldHuurExclusiefWeekend,
	  fieldHuurInclusief, fieldHuurInclusiefLangerDanWeek, fieldHuurInclusiefMidWeek, fieldHuurInclusiefOverig, fieldHuurInclusiefWeek, fieldHuurInclusiefWeekend, fieldHuurInclusiefVoorKorting,
	  fieldKostenExclusief, fieldKostenExclusiefLangerDanWeek, fieldKostenExclusiefMidWeek, fieldKostenExclusiefOverig, fieldKostenExclusiefWeek, fieldKostenExclusiefWeekend,
	  fieldKostenInclusief, fieldKostenInclusiefLangerDanWeek, fieldKostenInclusiefMidWeek, fieldKostenInclusiefOverig, fieldKostenInclusiefWeek, fieldTouroperatorProvisieBedrag, fieldTouroperatorBtwPercentage, fieldTouroperatorProvisiePercentage, fieldTouroperator, fieldKostenInclusiefWeekend,
	  fieldTotaalInclusiefLangerDanWeek, fieldTotaalInclusiefMidWeek, fieldTotaalInclusiefOverig, fieldTotaalInclusiefWeek, fieldTotaalInclusiefWeekend,
	  fieldProvisieBedrag, fieldGevondenVia, fieldVrijveld1, fieldVrijveld2, fieldVrijveld3, fieldVrijveld4, fieldVrijveld5,
	  fieldAantal, fieldGroep, fieldReserveringnummer,
	  fieldEmail, fieldFactuurEmail, fieldFactuurKlantID, fieldFactuurLand, fieldFactuurPlaats, fieldFactuurTaal,
	  fieldHousekeeping1, fieldHousekeeping2, fieldHousekeeping21, fieldHousekeeping3, fieldHousekeeping4, fieldHousekeeping5, fieldHousekeepingText, fieldHousekeepingText3, fieldHousekeepingText2, fieldHousekeepingText4, fieldHousekeepingText5,
	  fieldKlantID, fieldKlantType, fieldLand, fieldPlaats,
	  fieldTouroperatorVrijveld1, fieldTouroperatorVrijveld2, fieldTouroperatorVrijveld3, fieldTouroperatorVrijveld4, fieldTouroperatorVrijveld5,
	  fieldDatum2, fieldCancellationReason, fieldBookDate}
	For Each fld In ls
	  If Not PivotGridControl1.Fields.Contains(fld) Then
		PivotGridControl1.Fields.Add(fld)
	  End If
	Next
  End Sub
#End Region

#Region "Betalingen"
  ''' <summary>
  ''' Supplies values for the unbound payment fields. The text after the 12-character "betaalwijze_"
  ''' prefix is the payment-method ID, so "betaalwijze_7" gives 7 and "betaalwijze_-1" gives -1. The
  ''' row is found by its index in the source list. While BarCheckItem1 is unchecked every cell is
  ''' 0.
  ''' </summary>
  Private Sub PivotGridControl1_CustomUnboundFieldData(sender As Object, e As CustomFieldDataEventArgs) Handles PivotGridControl1.CustomUnboundFieldData
	If e.Field.FieldName.StartsWith("betaalwijze_") Then
	  Dim row As ReserveringLijstItem = CType(PivotGridControl1.DataSource, IEnumerable(Of ReserveringLijstItem)).ElementAtOrDefault(e.ListSourceRowIndex)
	  Dim betaalwijzeID = CInt(e.Field.FieldName.Substring(12))
	  If BarCheckItem1.Checked Then
		e.Value = ReserveringLijstController.BedragBetaaldViaBetaalwijze(betaalwijzeID, row.ID)
	  Else
		e.Value = 0
	  End If
	End If
  End Sub

  ''' <summary>
  ''' Each time the grid's context menu opens, the two Excel export items and the two clipboard
  ''' layout items are appended to it. BeginGroup starts a separator before each pair.
  ''' </summary>
  Private Sub PivotGridControl1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles PivotGridControl1.PopupMenuShowing

	' Export items
	Dim exportToExcelItem2003 As DXMenuItem = New DXMenuItem(ToolStripMenuItem1.Text, AddressOf ToolStripMenuItem1_Click, ToolStripMenuItem1.Image) With {.BeginGroup = True}
	Dim exportToExcelItem2007 As DXMenuItem = New DXMenuItem(ToolStripMenuItem2.Text, AddressOf ToolStripMenuItem2_Click, ToolStripMenuItem2.Image)

	' Layout items
	Dim exportLayoutToClipBoardItem = New DXMenuItem(ResourceStrings.ExportLayoutToClipBoard, AddressOf ExportToClipBoard, My.Resources.arrow_right_blue) With {.BeginGroup = True}
	Dim importLayoutFromClipboardItem As DXMenuItem = New DXMenuItem(ResourceStrings.ImportLayoutFromClipBoard, AddressOf ImportFromClipboard, My.Resources.import1)

	' Add export items
	e.Menu.Items.Add(exportToExcelItem2003)
	e.Menu.Items.Add(exportToExcelItem2007)

	' Add layout items
	e.Menu.Items.Add(exportLayoutToClipBoardItem)
	e.Menu.Items.Add(importLayoutFromClipboardItem)
  End Sub

  ''' <summary>
  ''' Saves the full layout into memory and returns it as text. The position is rewound to 0 because
  ''' saving leaves the stream at its end, and reading from there would return an empty string.
  ''' </summary>
  Public Function GetCurrentLayout() As String
	Using stream As New MemoryStream
	  PivotGridControl1.SaveLayoutToStream(stream, DevExpress.Utils.OptionsLayoutBase.FullLayout)
	  stream.Position = 0
	  Using sr As StreamReader = New StreamReader(stream)
		Return sr.ReadToEnd()
	  End Using
	End Using
  End Function

  ''' <summary>
  ''' Any failure while restoring is ignored, so a bad byte array gives the caller no error.
  ''' </summary>
  Public Sub SetCurrentLayout(layout As Byte())
	Try
	  Using stream As New MemoryStream(layout)
		RestoreLayout(stream)
	  End Using
	Catch ex As Exception
	End Try
  End Sub

  ''' <summary>
  ''' Encoding.ASCII turns every non-ASCII character into a '?' byte before the layout is restored.
  ''' </summary>
  Public Sub SetCurrentLayout(layout As String)
	Try
	  Dim text As String = layout
	  Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
	  SetCurrentLayout(bytes)
	Catch ex As Exception
	End Try
  End Sub

  Private Sub ImportFromClipboard(sender As Object, e As EventArgs)
	' Clipboard content that is not text becomes Nothing. The resulting exception is swallowed
	' inside SetCurrentLayout.
	SetCurrentLayout(CStr(Clipboard.GetData(DataFormats.Text)))
  End Sub

  Private Sub ExportToClipBoard(sender As Object, e As EventArgs)
	Clipboard.SetData(DataFormats.Text, GetCurrentLayout())
  End Sub

  ''' <summary>
  ''' Rebuilds the hidden payment-method fields in the filter area: one field with ID -1 for
  ''' payments imported from accounting software, and one field per payment method returned by the
  ''' list controller. Their values come from CustomUnboundFieldData.
  ''' </summary>
  Private Sub RefreshBetalingen()
	If Not String.IsNullOrWhiteSpace(DatabaseController.ConnectionString) Then
	  ' Removing from the end keeps the indexes of fields not yet visited stable while RemoveAt
	  ' shifts later entries.
	  For n = PivotGridControl1.Fields.Count - 1 To 0 Step -1
		If PivotGridControl1.Fields(n).FieldName.StartsWith("betaalwijze_") Then
		  PivotGridControl1.Fields.RemoveAt(n)
		End If
	  Next
	  Dim fieldName = String.Format("betaalwijze_{0}", -1)
	  Dim fld = PivotGridControl1.Fields.Add(fieldName, PivotArea.FilterArea)
	  fld.Visible = False
	  fld.Caption = String.Format(ResourceStrings.PaymentMethodImportFromAccountingSoftware)
	  fld.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
	  For Each betaalwijze In BetaalwijzeLijstController.InstanceGet().FetchAll()
		fieldName = String.Format("betaalwijze_{0}", betaalwijze.ID)
		Dim fld2 = PivotGridControl1.Fields(fieldName)
		' A payment method whose field name is already present is skipped, so duplicate IDs
		' produce one field only.
		If fld2 Is Nothing Then
		  fld2 = PivotGridControl1.Fields.Add(fieldName, PivotArea.FilterArea)
		  fld2.Visible = False
		  fld2.Caption = String.Format(ResourceStrings.PaymentMethodX, betaalwijze.Naam)
		  fld2.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
		End If
	  Next
	End If
  End Sub

  ''' <summary>
  ''' Wired to BarCheckItem1 despite its name. The order is reset, restore the caption, rebuild the
  ''' fields, then RefreshData, so that the unbound values are recomputed with the new checked
  ''' state.
  ''' </summary>
  Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarCheckItem1.ItemClick
	ReserveringLijstController.AlleBetalingen = Nothing
	BarCheckItem1.Caption = ResourceStrings.CalculatePaymentMethods
	Call RefreshBetalingen()
	PivotGridControl1.RefreshData()
  End Sub

  Private Sub btnberekenen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnberekenen.ItemClick
	Try
	  ' Fetches grouped data using the values of the two bar edit items. Assigning DataSource also
	  ' reloads the layout list and rebinds the grid. Errors are shown with the full exception
	  ' text.
	  DataSource = ReserveringLijstController.FetchAllGrouped(BarEditItem1.EditValue, BarEditItem2.EditValue, Nothing)
	Catch ex As Exception
	  XtraMessageBox.Show(Me, ex.ToString())
	End Try
  End Sub
#End Region

  ''' <summary>
  ''' A favorite is added only when BarEditItem1 has a value and the combo box holds a saved layout
  ''' rather than the new-layout string.
  ''' </summary>
  Private Sub BarButtonItem2_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem2.ItemClick
	If BarEditItem1.EditValue IsNot Nothing Then
	  Dim layout As AnalyseItem = TryCast(cmbLayout.EditValue, AnalyseItem)
	  If layout IsNot Nothing Then
		controller.AddToFavorites(layout)
	  End If
	End If
  End Sub

End Class
