' Analyses accommodation reservations in a pivot grid and lets the user keep named pivot layouts.
' The calculate button loads reservations for the period in the two date editors. The current
' layout is saved as bytes through an analysis controller, and that controller's list fills the
' layout combo box, where choosing an entry restores its layout. Lookup dictionaries loaded when
' the control is created replace the numeric IDs of the language, country and rate-plan fields
' with names. Layouts can also be copied to and from the clipboard as text, and the grid can be
' exported to Excel from its context menu. Option Compare Text makes the string comparisons below,
' such as the field-name and new-layout checks, case-insensitive.
Option Compare Text
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports System.ComponentModel
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraPivotGrid
Imports System.IO
Imports Garrofen.Dto.Resources
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Partial Public Class ursAccommodatieMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The analysis controller is disposed only inside this check, so it is released only when
        ' a designer components container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            If controller IsNot Nothing Then controller.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Shows the pivot grid's field list inside PanelControl1 instead of a separate floating
        ' window.
        PivotGridControl1.FieldsCustomization(PanelControl1)

        BarButtonItem1.ImageOptions.SvgImage = My.Resources.svgImages.heart

        cmbLayout.Caption = ResourceStrings.Layout
        txtNaam.Caption = ResourceStrings.Name
        btnOpslaan.Caption = ResourceStrings.Save
        btnOpslaanAls.Caption = ResourceStrings.SaveAs
        btnVerwijderen.Caption = ResourceStrings.Delete
        ToolStripMenuItem1.Text = ResourceStrings.ExportTo2003Excel
        ToolStripMenuItem2.Text = ResourceStrings.ExportTo2007Excel


        PivotGridControl1.OptionsData.DataProcessingEngine = CType(1, PivotDataProcessingEngine)
        PivotGridControl1.OptionsChartDataSource.MaxAllowedSeriesCount = 0
        PivotGridControl1.OptionsChartDataSource.MaxAllowedPointCountInSeries = 0

        ToolStripMenuItem1.Image = My.Resources.Resources.edit
        ToolStripMenuItem2.Image = My.Resources.Resources.edit

        btnOpslaan.ImageOptions.SvgImage = (My.Resources.svgImages.floppy_disk)
        btnOpslaanAls.ImageOptions.SvgImage = (My.Resources.svgImages.floppy_disks)
        btnVerwijderen.ImageOptions.SvgImage = (My.Resources.svgImages.delete)

        ' The default period runs from 1 January of the current year Y to 31 December of Y+3,
        ' which is four whole calendar years.
        BarEditItem1.EditValue = New DateTime(Date.Now.Year, 1, 1)
        BarEditItem2.EditValue = New DateTime(Date.Now.AddYears(3).Year, 12, 31)
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' The DesignMode check keeps the designer from loading analyses or calling the lookup
        ' controllers.
        If Not DesignMode Then
            FillAnalyses()
            Try
                ' The three dictionaries are filled in order inside one Try. If a fetch fails, or
                ' ToDictionary meets a duplicate ID, that dictionary and the ones after it stay
                ' Nothing, and FieldValueDisplayText then leaves those IDs as raw numbers.
                _landen = LandLijstController.InstanceGet.FetchAll.ToDictionary(Function(l) l.ID)
                _talen = TaalLijstController.InstanceGet.FetchAll.ToDictionary(Function(l) l.ID)
                _rateplans = RateplanLijstController.InstanceGet.FetchAll.ToDictionary(Function(r) r.ID)
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the analysis controller and the layout combo box from stored accommodation
    ''' analyses. When no connection string is set, the controller stays Nothing and the buttons
    ''' keep their previous enabled state.
    ''' </summary>
    Private Sub FillAnalyses()
        If controller IsNot Nothing Then
            controller.Dispose()
            controller = Nothing
        End If
        If Not String.IsNullOrWhiteSpace(DatabaseController.ConnectionString) Then

            controller = New AnalyseBeheerController
            controller.FillAnalyses(AnalyseType.Accommodaties)
            Dim analyses = controller.GetAnalyses(AnalyseType.Accommodaties)


            Dim itemslookup As RepositoryItemComboBox = cmbLayout.Edit

            With itemslookup.Items
                .Clear()
                ' Saved layouts are held in the combo as AnalyseItem objects and shown by their
                ' Naam. Any other value, such as the new-layout text, is shown as its own string.
                AddHandler itemslookup.CustomDisplayText, Sub(s, e)
                                                              If e.Value Is Nothing OrElse Not TypeOf e.Value Is AnalyseItem Then
                                                                  e.DisplayText = CStr(e.Value)
                                                              Else
                                                                  e.DisplayText = CType(e.Value, AnalyseItem).Naam
                                                              End If
                                                          End Sub
                For Each item In analyses
                    itemslookup.Items.Add(item)
                Next

                ' The new-layout text is added after all saved layouts. The save, delete and
                ' selection handlers compare EditValue's text against it to mean that no saved
                ' layout is chosen.
                .Add(ResourceStrings.NewLayout)
            End With

            ' Each button is enabled by whether the current user has the named action right. Save
            ' and Save As share one right.
            btnOpslaan.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_NewEdit")
            btnOpslaanAls.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_NewEdit")
            btnVerwijderen.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_Delete")

            BarButtonItem1.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Favorites_NewEdit")

        End If
    End Sub


    Private Sub CreateBarBaseItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ChartControl1.SeriesTemplate.ChangeView(CType(47, DevExpress.XtraCharts.ViewType))
    End Sub
    ''' <summary>
    ''' The layout stream is expected to be positioned at its start, as a new MemoryStream over a
    ''' byte array is.
    ''' </summary>
    Private Sub RestoreLayout(stream As MemoryStream)
        PivotGridControl1.RestoreLayoutFromStream(CType(stream, System.IO.Stream), DevExpress.Utils.OptionsLayoutBase.FullLayout)

        ' Restore for excel fields
        Dim list As PivotGridField() = New PivotGridField() {Me.fieldAccommodatienaam, Me.fieldArrangement, Me.fieldExtraKostenOmschrijving1, Me.fieldTotaalInclusief1, Me.fieldTotaalExclusief1, Me.fieldReserveringnummer1, Me.fieldAdres1, Me.fieldPostcode1, Me.fieldPlaats1, Me.fieldBron, Me.fieldLand1, Me.fieldTaal1, Me.fieldAantalHuisdieren, Me.fieldAantalPersonen1, Me.fieldDatum1, Me.fieldFactuurDatum1, Me.fieldBevestigingDatum1, Me.fieldTelefoonThuis1, Me.fieldContactpersoon1, Me.fieldVlag1, Me.fieldFactuurnummer1, Me.fieldVolwassen1, Me.fieldVrijveld11, Me.fieldVrijveld21, Me.fieldVrijveld31, Me.fieldVrijveld41, Me.fieldVrijveld51, Me.fieldBaby1, Me.fieldKleur1, Me.fieldStatusText1, Me.fieldStatus1, Me.fieldKind1, Me.fieldEmail1, Me.fieldEigenKemerk1, Me.fieldAankomstdatum1, Me.fieldAantalNachten1, Me.fieldIsLangerDanWeek1, Me.fieldIsWeek1, Me.fieldIsWeekend1, Me.fieldIsMidWeek1, Me.fieldIsOverig1, Me.fieldAankomstmaand, Me.fielddatummaand, Me.fieldfactuurmaand, Me.fieldbevestigingmaand, fieldExternReserveringnummer, fieldTouroperator, fieldVakantie, fieldMailen, fieldVertrekdatumMaand, fieldVertrekdatumJaar, fieldIngechecked, fieldGevondenVia, fieldGroep}

        ' A restored layout can omit fields, so every listed field missing from the grid is
        ' appended. The Contains check keeps a field from being added twice.
        For Each excelField In list
            If Not PivotGridControl1.Fields.Contains(excelField) Then PivotGridControl1.Fields.Add(excelField)
        Next


    End Sub

    Private Sub ExportToExcel2003(sender As Object, e As EventArgs)
        Try
            Using dialog As New SaveFileDialog
                dialog.DefaultExt = ".xls"
                dialog.Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"

                If dialog.ShowDialog() = DialogResult.OK Then
                    ' TextExportMode.Value writes the cells' underlying values rather than their
                    ' display text. Cancelling the dialog writes nothing, and any exception
                    ' appears in a message box instead of propagating.
                    PivotGridControl1.ExportToXls(dialog.FileName, New XlsExportOptions(TextExportMode.Value, False, False))
                End If
            End Using
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub ExportToExcel2007(sender As Object, e As EventArgs)
        Try
            Using dialog As New SaveFileDialog
                dialog.DefaultExt = ".xlsx"
                dialog.Filter = "xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"

                If dialog.ShowDialog() = DialogResult.OK Then
                    PivotGridControl1.ExportToXlsx(dialog.FileName, New XlsxExportOptions(TextExportMode.Value, False, False))
                End If
            End Using
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ExportToExcel2003(sender, e)
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ExportToExcel2007(sender, e)
    End Sub

    Private Sub btnOpslaan_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpslaan.ItemClick
        Dim analyse As Analyse
        ' With nothing or the new-layout text selected, a new Analyse is created. Otherwise the
        ' stored analysis is fetched by ID and overwritten, using the name currently in txtNaam.
        If cmbLayout.EditValue Is Nothing OrElse cmbLayout.EditValue.ToString = ResourceStrings.NewLayout Then
            analyse = New Analyse
        Else
            analyse = controller.GetAnalyse(CType(cmbLayout.EditValue, AnalyseItem).ID)
        End If
        analyse.Naam = CStr(txtNaam.EditValue)
        analyse.Type = AnalyseType.Accommodaties

        Using stream As New MemoryStream
            PivotGridControl1.SaveLayoutToStream(stream, OptionsLayoutBase.FullLayout)
            ' The bytes are taken from the stream before the Using block disposes it.
            analyse.Layout = stream.GetBuffer
        End Using
        controller.SaveAnalyse(analyse)
        ' Reloading rebuilds the combo items so a newly saved layout appears in the list.
        FillAnalyses()
    End Sub
    Private Sub btnOpslaanAls_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpslaanAls.ItemClick


        ' Save As always creates a new analysis, whatever is selected in the combo. If the input
        ' box is not confirmed with OK, nothing is saved.
        Dim naam As Object = ""
        If frmInputbox.ShowInputBox(ResourceStrings.EnterName, ResourceStrings.EnterNameForReport, "", naam) = DialogResult.OK Then

            Dim analyse = New Analyse
            analyse.Naam = CStr(naam)
            analyse.Type = AnalyseType.Accommodaties

            Using stream As New MemoryStream
                PivotGridControl1.SaveLayoutToStream(stream, OptionsLayoutBase.FullLayout)
                analyse.Layout = stream.GetBuffer
            End Using

            controller.SaveAnalyse(analyse)
            FillAnalyses()
        End If

    End Sub

    Private Sub btnVerwijderen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVerwijderen.ItemClick
        ' Deletion applies only when a saved layout is selected.
        If cmbLayout.EditValue IsNot Nothing AndAlso Not cmbLayout.EditValue.ToString = ResourceStrings.NewLayout Then
            Dim selectedItem = CType(cmbLayout.EditValue, AnalyseItem)
            If DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(ResourceStrings.AreYouSureDeleteLayout, selectedItem.Naam),
                                                          ResourceStrings.DeleteLayoutQ,
                                                          MessageBoxButtons.YesNo,
                                                          MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim analyse = controller.GetAnalyse(selectedItem.ID)
                controller.DeleteAnalyse(analyse)
            End If
            ' The list is reloaded and the name and selection are cleared even when the user
            ' answers No.
            FillAnalyses()
            txtNaam.EditValue = ""
            cmbLayout.EditValue = Nothing
        End If
    End Sub

    Private Sub cmbLayout_EditValueChanged(sender As Object, e As EventArgs) Handles cmbLayout.EditValueChanged
        ' Selecting the new-layout entry only clears the name field and leaves the grid layout as
        ' it is.
        If cmbLayout.EditValue Is Nothing OrElse cmbLayout.EditValue.ToString = ResourceStrings.NewLayout Then
            txtNaam.EditValue = ""
        Else
            Dim currentCursor = Cursor.Current
            Try
                Cursor.Current = Cursors.WaitCursor

                Dim selectedItem = CType(cmbLayout.EditValue, AnalyseItem)
                txtNaam.EditValue = selectedItem.Naam
                ' The stored layout bytes are fetched again by ID each time, so the grid shows the
                ' layout as last saved.
                Dim analyse = controller.GetAnalyse(selectedItem.ID)

                Using stream As New MemoryStream(analyse.Layout)
                    RestoreLayout(stream)
                End Using
            Finally
                ' The Finally block puts the previous cursor back even if fetching or restoring
                ' the layout throws.
                Cursor.Current = currentCursor
            End Try
        End If
    End Sub


    Private Sub PivotGridControl1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles PivotGridControl1.PopupMenuShowing
        ' The export entries reuse the toolbar menu items' captions, images and click handlers, so
        ' both routes run the same export code. BeginGroup draws a separator before each group of
        ' entries.
        Dim item = New DXMenuItem(ToolStripMenuItem1.Text,
                                       AddressOf ToolStripMenuItem1_Click,
                                       ToolStripMenuItem1.Image) With {.BeginGroup = True}
        e.Menu.Items.Add(item)
        e.Menu.Items.Add(New DXMenuItem(ToolStripMenuItem2.Text,
                                       AddressOf ToolStripMenuItem2_Click,
                                       ToolStripMenuItem2.Image))

        Dim itemCopy = New DXMenuItem(ResourceStrings.ExportLayoutToClipBoard,
                                      AddressOf ExportToClipBoard,
                                      My.Resources.Resources.arrow_right_blue) With {.BeginGroup = True}

        e.Menu.Items.Add(itemCopy)

        Dim itemPaste = New DXMenuItem(ResourceStrings.ImportLayoutFromClipBoard,
                                      AddressOf ImportFromClipboard,
                                      My.Resources.Resources.import1)
        e.Menu.Items.Add(itemPaste)

    End Sub

    ''' <summary>
    ''' Serialises the full grid layout and returns it as text for the clipboard.
    ''' </summary>
    Public Function GetCurrentLayout() As String
        Using stream As New MemoryStream
            PivotGridControl1.SaveLayoutToStream(stream, OptionsLayoutBase.FullLayout)
            ' SaveLayoutToStream leaves the position at the end, so it is reset to 0 before
            ' reading. Otherwise ReadToEnd would return an empty string.
            stream.Position = 0
            Using sr As StreamReader = New StreamReader(stream)
                Return sr.ReadToEnd()
            End Using
        End Using
    End Function


    ''' <summary>
    ''' Any exception from restoring is swallowed, so invalid layout bytes produce no message to the
    ''' user.
    ''' </summary>
    Public Sub SetCurrentLayout(layout As Byte())
        Try

            Using stream As New MemoryStream(layout)
                RestoreLayout(stream)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Public Sub SetCurrentLayout(layout As String)
        Try
            Dim ascii As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding
            ' The text is turned into bytes with ASCII encoding before being restored as a layout
            ' stream.
            Dim bytes As Byte() = ascii.GetBytes(layout)
            SetCurrentLayout(bytes)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PivotGridControl1_CustomCellDisplayText(sender As Object, e As PivotCellDisplayTextEventArgs) Handles PivotGridControl1.CustomCellDisplayText

    End Sub

    Private Sub ImportFromClipboard(sender As Object, e As EventArgs)
        ' When the clipboard holds no text, CStr yields Nothing and GetBytes throws.
        ' SetCurrentLayout catches that, so the grid is left unchanged.
        SetCurrentLayout(CStr(Clipboard.GetData(DataFormats.Text)))
    End Sub

    Private Sub ExportToClipBoard(sender As Object, e As EventArgs)
        Clipboard.SetData(DataFormats.Text, GetCurrentLayout())
    End Sub


    Private Sub PivotGridControl1_FieldValueDisplayText(sender As Object, e As PivotFieldDisplayTextEventArgs) Handles PivotGridControl1.FieldValueDisplayText
        ' Only the Taal, Land and ToegepasteRateplan fields are translated. For example, a Land
        ' value of 5 whose ID is in _landen shows that country's Landnaam, while an unknown ID
        ' keeps the default text.
        If e.Field IsNot Nothing Then
            Try
                If e.Field.FieldName = "Taal" Then
                    ' CInt turns a Nothing value into 0. A value that cannot be converted throws,
                    ' and the catch below then keeps the default display text.
                    If _talen IsNot Nothing AndAlso _talen.ContainsKey(CInt(e.Value)) Then
                        e.DisplayText = _talen(CInt(e.Value)).Omschrijving
                    End If
                End If
                If e.Field.FieldName = "Land" Then
                    If _landen IsNot Nothing AndAlso _landen.ContainsKey(CInt(e.Value)) Then
                        e.DisplayText = _landen(CInt(e.Value)).Landnaam
                    End If
                End If


                If e.Field.FieldName = "ToegepasteRateplan" Then
                    If _rateplans IsNot Nothing AndAlso _rateplans.ContainsKey(CInt(e.Value)) Then
                        e.DisplayText = _rateplans(CInt(e.Value)).Naam
                    End If
                End If

            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub btnBerekenen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnBerekenen.ItemClick
        ' Replaces the grid's data with accommodation reservations fetched for the period between
        ' the two date editors, then recalculates the pivot with the current layout.
        PivotGridControl1.DataSource = ReserveringLijstController.FetchAccommodaties(CDate(BarEditItem1.EditValue), CDate(BarEditItem2.EditValue))
        PivotGridControl1.RefreshData()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        ' Only a saved layout can become a favourite, and the new-layout text is ignored.
        If TypeOf cmbLayout.EditValue Is AnalyseItem Then
            Dim selectedItem = CType(cmbLayout.EditValue, AnalyseItem)
            controller.AddToFavorites(selectedItem)
        End If
    End Sub
End Class
