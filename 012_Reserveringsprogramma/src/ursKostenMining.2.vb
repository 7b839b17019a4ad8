' A user control that loads cost records for a chosen date range into a pivot grid and lets the
' user save, load, rename and delete stored pivot layouts. It can also export the grid to Excel
' and copy layouts to and from the clipboard. FillAnalyses builds a fresh AnalyseBeheerController,
' fills the layout combo with saved cost analyses plus a final "new layout" entry, and sets button
' permissions. The save, delete and load handlers work through that shared controller field and
' call FillAnalyses again afterwards. Option Compare Text makes every "=" and "<>" check against
' the new-layout caption case-insensitive.
Option Compare Text

Imports System.Runtime.InteropServices
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.Serializing
Imports DevExpress.Utils.Serializing.Helpers
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Templates
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPivotGrid.Data
Imports DevExpress.XtraPivotGrid.Localization
Imports DevExpress.XtraPrinting
Imports Garrofen
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports System.IO
Imports System.Text
Imports DevExpress.XtraEditors.Controls
Imports System.Runtime.CompilerServices

Partial Public Class ursKostenMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Required by the Windows Form Designer

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Resources are released only on an explicit Dispose call; the controller is disposed
        ' together with the designer components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            If controller IsNot Nothing Then
                controller.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Sub New()
        ' dit aanroep is vereist voor de ontwerper.
        InitializeComponent()
        ' Docks the pivot grid's field customization list inside PanelControl1 instead of a
        ' floating form.
        PivotGridControl1.FieldsCustomization(PanelControl1)
        cmbLayout.Caption = Dto.Resources.ResourceStrings.Layout
        txtNaam.Caption = Dto.Resources.ResourceStrings.Name
        btnOpslaan.Caption = Dto.Resources.ResourceStrings.Save
        btnOpslaanAls.Caption = Dto.Resources.ResourceStrings.SaveAs
        btnVerwijderen.Caption = Dto.Resources.ResourceStrings.Delete
        ToolStripMenuItem1.Text = Dto.Resources.ResourceStrings.ExportTo2003Excel
        ToolStripMenuItem2.Text = Dto.Resources.ResourceStrings.ExportTo2007Excel

        ToolStripMenuItem1.Image = My.Resources.edit
        ToolStripMenuItem2.Image = My.Resources.edit

        btnOpslaan.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disk
        btnOpslaanAls.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disks
        btnVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete
        PivotGridControl1.OptionsData.DataProcessingEngine = PivotDataProcessingEngine.Legacy
        PivotGridControl1.OptionsChartDataSource.MaxAllowedSeriesCount = 0
        PivotGridControl1.OptionsChartDataSource.MaxAllowedPointCountInSeries = 0
        ' Default range runs from January 1 of the current year to December 31 three years later;
        ' in year Y that is 1 Jan Y through 31 Dec Y+3.
        BarEditItem1.EditValue = New Date(DateTime.Now.Year, 1, 1)
        BarEditItem2.EditValue = New Date(DateTime.Now.AddYears(3).Year, 12, 31)

    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Skipped in the designer, so opening the control there does not touch the database.
        If Me.DesignMode = False Then
            FillAnalyses()
        End If
    End Sub

    ''' <summary>
    ''' Throws away any previous controller and builds a new one, so each call reloads the analyses
    ''' from storage.
    ''' </summary>
    Private Sub FillAnalyses()
        If controller IsNot Nothing Then
            controller.Dispose()
            controller = Nothing
        End If
        ' Without a connection string the controller stays Nothing and the combo and button states
        ' are left unchanged.
        If String.IsNullOrWhiteSpace(DatabaseController.ConnectionString) = False Then
            controller = New AnalyseBeheerController
            controller.FillAnalyses(AnalyseType.Kosten)
            Dim list As List(Of AnalyseItem) = controller.GetAnalyses(AnalyseType.Kosten)
            With CType(cmbLayout.Edit, RepositoryItemComboBox)
                .Items.Clear()
                ' The combo holds AnalyseItem objects plus one plain string, so items show their
                ' Naam and the string shows itself.
                AddHandler .CustomDisplayText, Sub(s, e)
                                                   If e.Value IsNot Nothing AndAlso TypeOf e.Value Is AnalyseItem Then
                                                       e.DisplayText = CType(e.Value, AnalyseItem).Naam
                                                   Else
                                                       e.DisplayText = e.Value
                                                   End If

                                               End Sub
                For Each item As AnalyseItem In list
                    .Items.Add(item)
                Next
                ' The new-layout caption is always the last entry; the other handlers recognise it
                ' by comparing EditValue.ToString with this text.
                .Items.Add(Dto.Resources.ResourceStrings.NewLayout)
            End With
            ' Save and Save As share one permission key, and delete has its own.
            btnOpslaan.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_NewEdit")
            btnOpslaanAls.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_NewEdit")
            btnVerwijderen.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_Delete")

            BarButtonItem2.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Favorites_NewEdit")

        End If

    End Sub

    Private Sub CreateBarBaseItem1_ItemClick(sender As Object, e As ItemClickEventArgs)
        ChartControl1.SeriesTemplate.ChangeView(CType(47, DevExpress.XtraCharts.ViewType))

    End Sub

    Private Sub ExportToExcel2003(sender As Object, e As EventArgs)
        Try
            ' Errors from the dialog or the export are shown to the user instead of propagating.
            Using nn As New SaveFileDialog With {.DefaultExt = ".xls", .Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"}
                If nn.ShowDialog = DialogResult.OK Then
                    ' TextExportMode.Value writes the underlying cell values rather than the
                    ' formatted display text.
                    PivotGridControl1.ExportToXls(nn.FileName, New XlsExportOptions(TextExportMode.Value, False, False))
                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    Private Sub ExportToExcel2007(sender As Object, e As EventArgs)
        Try
            Using nn As New SaveFileDialog With {.DefaultExt = ".xlsx", .Filter = "xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"}
                If nn.ShowDialog = DialogResult.OK Then
                    PivotGridControl1.ExportToXlsx(nn.FileName, New XlsxExportOptions(TextExportMode.Value, False, False))
                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' These handlers are also bound to the pivot grid's context menu in
    ''' PivotGridControl1_PopupMenuShowing.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ExportToExcel2003(sender, e)
    End Sub
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ExportToExcel2007(sender, e)

    End Sub

    ''' <summary>
    ''' Overwrites the selected stored layout, or creates a new record when nothing or the
    ''' new-layout entry is selected.
    ''' </summary>
    Private Sub btnOpslaan_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpslaan.ItemClick
        Dim analyse As Analyse
        If cmbLayout.EditValue Is Nothing OrElse cmbLayout.EditValue.ToString = Dto.Resources.ResourceStrings.NewLayout Then
            analyse = New Analyse
        Else
            ' Any value that is neither Nothing nor the new-layout caption is taken to be an
            ' AnalyseItem from FillAnalyses.
            analyse = controller.GetAnalyse(CType(cmbLayout.EditValue, AnalyseItem).ID)
        End If
        analyse.Naam = CType(txtNaam.EditValue, String)
        analyse.Type = AnalyseType.Kosten
        Using str As New MemoryStream
            ' FullLayout serialises fields, their areas and the grid options, so reloading
            ' restores the whole arrangement.
            PivotGridControl1.SaveLayoutToStream(str, OptionsLayoutBase.FullLayout)
            analyse.Layout = str.GetBuffer
        End Using
        controller.SaveAnalyse(analyse)
        ' Reloads the combo so that a newly created analysis appears in the list.
        FillAnalyses()

    End Sub

    Private Sub btnOpslaanAls_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpslaanAls.ItemClick
        ' naam is read back after the dialog returns, so the input box fills it in.
        Dim naam As Object = ""
        If frmInputbox.ShowInputBox(Dto.Resources.ResourceStrings.EnterName, Dto.Resources.ResourceStrings.EnterNameForReport, "", naam) = DialogResult.OK Then
            ' Save As always creates a new record, even when an existing layout is selected.
            Dim analyse As New Analyse
            analyse.Naam = CType(naam, String)
            analyse.Type = AnalyseType.Kosten
            Using str As New MemoryStream
                PivotGridControl1.SaveLayoutToStream(str, OptionsLayoutBase.FullLayout)
                analyse.Layout = str.GetBuffer
            End Using
            controller.SaveAnalyse(analyse)
            FillAnalyses()
        End If

    End Sub

    Private Sub btnVerwijderen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVerwijderen.ItemClick
        ' Only an existing stored layout can be deleted; the new-layout entry and an empty
        ' selection are ignored.
        If cmbLayout.EditValue IsNot Nothing AndAlso cmbLayout.EditValue.ToString <> Dto.Resources.ResourceStrings.NewLayout Then
            Dim item As AnalyseItem = cmbLayout.EditValue
            If XtraMessageBox.Show(Me, String.Format(Dto.Resources.ResourceStrings.AreYouSureDeleteLayout, item.Naam), Dto.Resources.ResourceStrings.DeleteLayoutQ, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim analyse As Analyse = controller.GetAnalyse(item.ID)
                controller.DeleteAnalyse(analyse)
            End If
            ' The list is reloaded and the selection and name are cleared whether or not the user
            ' confirmed the delete.
            FillAnalyses()
            txtNaam.EditValue = ""
            cmbLayout.EditValue = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Applies a stored layout and then adds back any designer field the layout did not contain, so
    ''' every field stays available in the customization list.
    ''' </summary>
    Private Sub RestoreLayout(stream As MemoryStream)
        PivotGridControl1.RestoreLayoutFromStream(stream, OptionsLayoutBase.FullLayout)
        ' An upper bound of 51 gives 52 slots, indices 0 to 51, one for each field assigned below.
        Dim fields(51) As PivotGridField
        fields(0) = fieldArrangement
        fields(1) = fieldExtraKostenCode
        fields(2) = fieldExtraKostenOmschrijving1
        fields(3) = fieldTotaalInclusief1
        fields(4) = fieldTotaalExclusief1
        fields(5) = fieldReserveringnummer1
        fields(6) = fieldAdres1
        fields(7) = fieldPostcode1
        fields(8) = fieldPlaats1
        fields(9) = fieldBron
        fields(10) = fieldLand1
        fields(11) = fieldTaal1
        fields(12) = fieldAantalHuisdieren
        fields(13) = fieldAantalPersonen1
        fields(14) = fieldDatum1
        fields(15) = fieldFactuurDatum1
        fields(16) = fieldBevestigingDatum1
        fields(17) = fieldTelefoonThuis1
        fields(18) = fieldContactpersoon1
        fields(19) = fieldVlag1
        fields(20) = fieldFactuurnummer1
        fields(21) = fieldVolwassen1
        fields(22) = fieldVrijveld11
        fields(23) = fieldVrijveld21
        fields(24) = fieldVertrekdatum
        fields(25) = fieldVertrekdatum1
        fields(26) = fieldVrijveld31
        fields(27) = fieldVrijveld41
        fields(28) = fieldVrijveld51
        fields(29) = fieldBaby1
        fields(30) = fieldKleur1
        fields(31) = fieldStatusText1
        fields(32) = fieldStatus1
        fields(33) = fieldKind1
        fields(34) = fieldEmail1
        fields(35) = fieldEigenKemerk1
        fields(36) = fieldAankomstdatum1
        fields(37) = fieldAantalNachten1
        fields(38) = fieldIsLangerDanWeek1
        fields(39) = fieldIsWeek1
        fields(40) = fieldIsWeekend1
        fields(41) = fieldIsMidWeek1
        fields(42) = fieldIsOverig1
        fields(43) = fieldAankomstmaand
        fields(44) = fielddatummaand
        fields(45) = fieldfactuurmaand
        fields(46) = fieldbevestigingmaand
        fields(47) = fieldVakantie
        fields(48) = fieldTouroperator
        fields(49) = fieldMailen
        fields(50) = fieldExtraKostenGroep
        fields(51) = fieldExternReserveringnummer
        For Each field As PivotGridField In fields
            ' The Contains check keeps a field that the layout already restored from being added a
            ' second time.
            If PivotGridControl1.Fields.Contains(field) = False Then
                PivotGridControl1.Fields.Add(field)
            End If

        Next
    End Sub
    Private Sub cmbLayout_EditValueChanged(sender As Object, e As EventArgs) Handles cmbLayout.EditValueChanged

        ' Choosing the new-layout entry only clears the name box and keeps the current grid
        ' arrangement as a starting point.
        If cmbLayout.EditValue Is Nothing OrElse cmbLayout.EditValue.ToString = Dto.Resources.ResourceStrings.NewLayout Then
            txtNaam.EditValue = ""
            Exit Sub
        End If

        ' The previous cursor is put back in Finally, even when loading or restoring the layout
        ' throws.
        Dim old As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim item As AnalyseItem = cmbLayout.EditValue
            txtNaam.EditValue = item.Naam
            ' The layout bytes are fetched again through the controller by ID, not taken from the
            ' combo item.
            Dim layout = controller.GetAnalyse(item.ID).Layout
            Using str2 As New MemoryStream(layout)
                RestoreLayout(str2)
            End Using
        Finally
            Cursor.Current = old
        End Try
    End Sub
    Private Sub PivotGridControl1_PopupMenuShowing(sender As Object, e As DevExpress.XtraPivotGrid.PopupMenuShowingEventArgs) Handles PivotGridControl1.PopupMenuShowing

        ' Adds the two Excel exports as a new menu group, then the clipboard export and import as
        ' a second group.
        Dim dxitem = New DXMenuItem(ToolStripMenuItem1.Text, AddressOf ToolStripMenuItem1_Click, ToolStripMenuItem1.Image)
        dxitem.BeginGroup = True
        e.Menu.Items.Add(dxitem)
        e.Menu.Items.Add(New DXMenuItem(ToolStripMenuItem2.Text, AddressOf ToolStripMenuItem2_Click, ToolStripMenuItem2.Image))
        Dim dxitem2 = New DXMenuItem(Dto.Resources.ResourceStrings.ExportLayoutToClipBoard, AddressOf ExportToClipBoard, My.Resources.arrow_right_blue)
        dxitem2.BeginGroup = True
        e.Menu.Items.Add(dxitem2)
        e.Menu.Items.Add(New DXMenuItem(Dto.Resources.ResourceStrings.ImportLayoutFromClipBoard, AddressOf ImportFromClipboard, My.Resources.import1))

    End Sub
    ''' <summary>
    ''' Serialises the full layout and returns it as text, the form used by ExportToClipBoard.
    ''' </summary>
    Public Function GetCurrentLayout() As String
        Using str As New MemoryStream
            PivotGridControl1.SaveLayoutToStream(str, OptionsLayoutBase.FullLayout)
            ' The stream must be rewound after saving; otherwise the reader starts at the end and
            ' returns an empty string.
            str.Position = 0
            Using tr As New StreamReader(str)
                Return tr.ReadToEnd
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Restore failures are caught here and not passed on to the caller.
    ''' </summary>
    Public Sub SetCurrentLayout(layout() As Byte)
        Try
            Using str As New MemoryStream(layout)
                RestoreLayout(str)
            End Using

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns the text into bytes with ASCII and hands them to the byte-array overload.
    ''' </summary>
    Public Sub SetCurrentLayout(layout As String)
        Try
            Dim str = layout
            Dim bytes = Encoding.ASCII.GetBytes(str)
            SetCurrentLayout(bytes)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ImportFromClipboard(sender As Object, e As EventArgs)
        ' Clipboard text is cast to String and restored through SetCurrentLayout, the counterpart
        ' of ExportToClipBoard.
        SetCurrentLayout(CType(Clipboard.GetData(DataFormats.Text), String))
    End Sub
    Private Sub ExportToClipBoard(sender As Object, e As EventArgs)
        Clipboard.SetData(DataFormats.Text, GetCurrentLayout())
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick

        ' Loads cost records between the two bar dates, redraws the grid with them, then rebuilds
        ' the controller and the layout list.
        PivotGridControl1.DataSource = ReserveringLijstController.FetchKosten(BarEditItem1.EditValue, BarEditItem2.EditValue)
        PivotGridControl1.RefreshData()
        FillAnalyses()

    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem2.ItemClick

        ' The TypeOf check skips the new-layout caption, so only stored analyses can be added to
        ' favorites.
        If cmbLayout.EditValue IsNot Nothing AndAlso TypeOf cmbLayout.EditValue Is AnalyseItem Then

            Dim item As AnalyseItem = cmbLayout.EditValue
            controller.AddToFavorites(item)

        End If

    End Sub
End Class
