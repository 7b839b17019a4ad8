' Shows daily reservation report rows in a pivot grid and lets the user calculate them for a date
' range, export them to Excel and keep named pivot layouts. The Calculate button fetches rows for
' the From and To dates and assigns them through DataSource, which rebinds the grid and reloads
' the layout list. Layouts are serialized pivot-grid states stored through the analysis controller
' held in a field. FillAnalyses disposes and recreates that controller, so it stays Nothing until
' a connection string exists. With Option Compare Text, the string tests against the new-layout
' entry ignore case.
Option Compare Text

Imports DevExpress.XtraBars
Imports System.IO
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils
Imports DevExpress.XtraPivotGrid
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Dto

Partial Public Class ursReserveringenDagRapportageMining
    Inherits DevExpress.XtraEditors.XtraUserControl



    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the designer components and then the analysis controller, which this control
        ' owns because FillAnalyses creates it; the controller is only disposed inside this same
        ' check on components.
        If disposing AndAlso (Not (Me.components Is Nothing)) Then
            Me.components.Dispose()
            Me.controller?.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Images and localized captions are assigned after InitializeComponent, so resource strings
    ''' replace the designer's captions at run time.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.ToolStripMenuItem1.Image = My.Resources.edit
        Me.ToolStripMenuItem2.Image = My.Resources.edit
        Me.btnOpslaan.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disk
        Me.btnOpslaanAls.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disks
        Me.btnVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete
        Me.BarButtonItem2.ImageOptions.SvgImage = My.Resources.svgImages.check

        ' Places the pivot grid's field customization list inside PanelControl1, so fields are
        ' picked from that panel instead of a separate floating form.
        Me.PivotGridControl1.FieldsCustomization(Me.PanelControl1)
        Me.BarButtonItem3.ImageOptions.SvgImage = My.Resources.svgImages.heart

        Me.cmbLayout.Caption = Resources.ResourceStrings.Layout
        Me.txtNaam.Caption = Resources.ResourceStrings.Name

        Me.btnOpslaan.Caption = Resources.ResourceStrings.Save
        Me.btnOpslaanAls.Caption = Resources.ResourceStrings.SaveAs
        Me.btnVerwijderen.Caption = Resources.ResourceStrings.Delete

        Me.ToolStripMenuItem1.Text = Resources.ResourceStrings.ExportTo2003Excel
        Me.ToolStripMenuItem2.Text = Resources.ResourceStrings.ExportTo2007Excel
        Me.BarEditItem1.Caption = Resources.ResourceStrings.From
        Me.BarEditItem3.Caption = Resources.ResourceStrings.ToAndInclude
        Me.BarButtonItem2.Caption = Resources.ResourceStrings.Calculate

        ' The data processing engine is chosen by numeric enum value, and both chart data source
        ' limits are set to zero.
        Me.PivotGridControl1.OptionsData.DataProcessingEngine = CType(1, DevExpress.XtraPivotGrid.PivotDataProcessingEngine)
        Me.PivotGridControl1.OptionsChartDataSource.MaxAllowedSeriesCount = 0
        Me.PivotGridControl1.OptionsChartDataSource.MaxAllowedPointCountInSeries = 0

    End Sub

    ''' <summary>
    ''' The designer check keeps the date defaults, the database-backed layout list and the lookups
    ''' out of design time.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        If Not DesignMode Then
            ' The default range is the whole current calendar year, from 1 January to 31 December.
            Me.BarEditItem1.EditValue = New DateTime(DateTime.Now.Year, 1, 1)
            Me.BarEditItem3.EditValue = New DateTime(DateTime.Now.Year, 12, 31)

            FillAnalyses()

            Try
                ' The three lookups are dictionaries keyed by ID, and ToDictionary throws on a
                ' duplicate ID; any exception is caught and ignored, so once one fetch fails the
                ' later dictionaries stay unset.
                Me._landen = Controllers.LandLijstController.InstanceGet().FetchAll().ToDictionary(Function(l) l.ID)
                Me._talen = Controllers.TaalLijstController.InstanceGet().FetchAll().ToDictionary(Function(l) l.ID)
                Me._rateplans = Controllers.RateplanLijstController.InstanceGet().FetchAll().ToDictionary(Function(r) r.ID)
            Catch ex As Exception
                'Stoor Functionaliteit
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the controller and the layout combo from the stored DagRapportage analyses. The old
    ''' controller is disposed first so only one is alive; if no connection string is set, the
    ''' controller stays Nothing and the combo keeps its previous items.
    ''' </summary>
    Private Sub FillAnalyses()
        If Me.controller IsNot Nothing Then
            Me.controller.Dispose()
            Me.controller = Nothing
        End If
        If Not String.IsNullOrWhiteSpace(Controllers.DatabaseController.ConnectionString) Then
            Me.controller = New Controllers.AnalyseBeheerController
            Me.controller.FillAnalyses(Garrofen.Business.Interfaces.AnalyseType.DagRapportage)

            Dim layouts = Me.controller.GetAnalyses(Garrofen.Business.Interfaces.AnalyseType.DagRapportage)

            Dim cmb = Me.cmbLayout.Edit
            DirectCast(cmb, DevExpress.XtraEditors.Repository.RepositoryItemComboBox).Items.Clear()
            ' Combo items are either AnalyseItem objects or the plain new-layout string, so the
            ' display text shows an item's Naam and falls back to the value's string form for
            ' anything else.
            AddHandler cmb.CustomDisplayText, Sub(s, e)
                                                  If e.Value Is Nothing OrElse Not TypeOf e.Value Is Controllers.AnalyseItem Then
                                                      e.DisplayText = CStr(e.Value)
                                                  Else
                                                      e.DisplayText = DirectCast(e.Value, Controllers.AnalyseItem).Naam
                                                  End If
                                              End Sub
            For Each layout As Controllers.AnalyseItem In layouts
                DirectCast(cmb, DevExpress.XtraEditors.Repository.RepositoryItemComboBox).Items.Add(layout)
            Next
            ' The new-layout string is appended last as a sentinel; save, delete and selection
            ' code compare EditValue's text with it to tell it apart from stored layouts.
            DirectCast(cmb, DevExpress.XtraEditors.Repository.RepositoryItemComboBox).Items.Add(Resources.ResourceStrings.NewLayout)

            ' Buttons follow user permissions, and Save and Save As share the same right.
            Me.btnOpslaan.Enabled = Controllers.GebruikerBeheerController.ActieToegestaanV2("_Analysis_NewEdit")
            Me.btnOpslaanAls.Enabled = Controllers.GebruikerBeheerController.ActieToegestaanV2("_Analysis_NewEdit")
            Me.btnVerwijderen.Enabled = Controllers.GebruikerBeheerController.ActieToegestaanV2("_Analysis_Delete")

            Me.BarButtonItem3.Enabled = Controllers.GebruikerBeheerController.ActieToegestaanV2("_Favorites_NewEdit")

        End If
    End Sub

    ''' <summary>
    ''' Setting rebinds and refreshes the grid, then calls FillAnalyses, which also recreates the
    ''' controller; the getter returns whatever object the grid currently holds as its data source.
    ''' </summary>
    Public Property DataSource As List(Of Controllers.DagRapportage)
        Set(value As List(Of Controllers.DagRapportage))
            PivotGridControl1.DataSource = value
            PivotGridControl1.RefreshData()

            FillAnalyses()

        End Set
        Get
            Return PivotGridControl1.DataSource
        End Get
    End Property

    Private Sub CreateBarBaseItem1_ItemClick(sender As Object, e As ItemClickEventArgs)
        ' Changes the chart's series template view type using a numeric ViewType value.
        Me.ChartControl1.SeriesTemplate.ChangeView(CType(47, DevExpress.XtraCharts.ViewType))
    End Sub

    ''' <summary>
    ''' Asks for a file path and writes the pivot grid in the .xls format; cancelling the dialog
    ''' writes nothing, and any error is shown in a message box instead of being rethrown.
    ''' </summary>
    Private Sub ExportToExcel2003(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Using sfd As SaveFileDialog = New SaveFileDialog()
                sfd.DefaultExt = ".xls"
                sfd.Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"

                If sfd.ShowDialog() = DialogResult.OK Then
                    ' TextExportMode.Value exports cell values instead of their formatted display
                    ' text, so numbers stay numeric in the sheet.
                    PivotGridControl1.ExportToXls(sfd.FileName,
                                              New XlsExportOptions(TextExportMode.Value, False, False))
                End If
            End Using
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the .xls export, but writes the .xlsx format with the same value-based text
    ''' export mode.
    ''' </summary>
    Private Sub ExportToExcel2007(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Using sfd As SaveFileDialog = New SaveFileDialog()
                sfd.DefaultExt = ".xlsx"
                sfd.Filter = "xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"

                If sfd.ShowDialog() = DialogResult.OK Then
                    Dim options As New XlsxExportOptions(TextExportMode.Value, False, False)
                    Me.PivotGridControl1.ExportToXlsx(sfd.FileName, options)
                End If
            End Using
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' These click handlers are also reused by the pivot grid's context menu, which passes its own
    ''' sender and arguments.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem1.Click
        ExportToExcel2003(sender, e)
    End Sub
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem2.Click
        ExportToExcel2007(sender, e)
    End Sub

    ''' <summary>
    ''' Overwrites the selected stored layout, or creates a new one when nothing or the new-layout
    ''' entry is selected. The name comes from txtNaam, the grid's full layout is serialized into
    ''' the model's Layout bytes, and the list is then reloaded, which recreates the controller.
    ''' </summary>
    Private Sub btnOpslaan_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOpslaan.ItemClick
        Dim layout As Garrofen.Data.Models.Analyse

        If Me.cmbLayout.EditValue Is Nothing OrElse Me.cmbLayout.EditValue.ToString() = Resources.ResourceStrings.NewLayout Then
            layout = New Garrofen.Data.Models.Analyse
        Else
            ' Any other EditValue is cast directly to AnalyseItem, and the controller must already
            ' exist for this lookup.
            layout = Me.controller.GetAnalyse(DirectCast(Me.cmbLayout.EditValue, Controllers.AnalyseItem).ID)
        End If

        layout.Naam = CStr(Me.txtNaam.EditValue)
        layout.Type = Garrofen.Business.Interfaces.AnalyseType.DagRapportage

        Using st As New MemoryStream
            ' FullLayout stores all layout option groups, and GetBuffer hands over the memory
            ' stream's underlying array.
            Me.PivotGridControl1.SaveLayoutToStream(st, OptionsLayoutBase.FullLayout)
            layout.Layout = st.GetBuffer
        End Using

        Me.controller.SaveAnalyse(layout)
        FillAnalyses()
    End Sub
    ''' <summary>
    ''' Always creates a new analysis record under the name typed in the input box and leaves the
    ''' selected layout untouched; cancelling the box does nothing.
    ''' </summary>
    Private Sub btnOpslaanAls_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOpslaanAls.ItemClick
        Dim layout As Garrofen.Data.Models.Analyse
        Dim nieuweLayoutNaam As Object = ""

        If (frmInputbox.ShowInputBox(Resources.ResourceStrings.EnterName, Resources.ResourceStrings.EnterNameForReport, "", nieuweLayoutNaam) = DialogResult.OK) Then
            layout = New Garrofen.Data.Models.Analyse
            layout.Naam = CStr(nieuweLayoutNaam)
            layout.Type = Garrofen.Business.Interfaces.AnalyseType.DagRapportage

            Using st As New MemoryStream
                Me.PivotGridControl1.SaveLayoutToStream(st, OptionsLayoutBase.FullLayout)
                layout.Layout = st.GetBuffer
            End Using

            Me.controller.SaveAnalyse(layout)
            FillAnalyses()
        End If
    End Sub
    ''' <summary>
    ''' Acts only when a stored layout is selected. The record is fetched again by ID before
    ''' deletion, and whether or not the user confirms, the list is reloaded and the name and
    ''' selection are cleared.
    ''' </summary>
    Private Sub btnVerwijderen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnVerwijderen.ItemClick
        If Me.cmbLayout.EditValue IsNot Nothing AndAlso Me.cmbLayout.EditValue.ToString() <> Resources.ResourceStrings.NewLayout Then
            Dim layout = DirectCast(Me.cmbLayout.EditValue, Controllers.AnalyseItem)

            If (DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(Resources.ResourceStrings.AreYouSureDeleteLayout, layout.Naam), Resources.ResourceStrings.DeleteLayoutQ, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                Dim layoutModel = Me.controller.GetAnalyse(layout.ID)
                Me.controller.DeleteAnalyse(layoutModel)
            End If

            FillAnalyses()
            Me.txtNaam.EditValue = ""
            ' Clearing EditValue can raise cmbLayout_EditValueChanged, which takes its empty
            ' branch and blanks the name box.
            Me.cmbLayout.EditValue = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Selecting a stored layout fills the name box and restores that layout into the grid;
    ''' selecting nothing or the new-layout entry only clears the name and leaves the grid
    ''' unchanged.
    ''' </summary>
    Private Sub cmbLayout_EditValueChanged(sender As Object, e As EventArgs) Handles cmbLayout.EditValueChanged
        If Me.cmbLayout.EditValue Is Nothing OrElse Me.cmbLayout.EditValue.ToString() = Resources.ResourceStrings.NewLayout Then
            Me.txtNaam.EditValue = ""
        Else
            ' The previous cursor is put back in Finally, which also covers the early Return and a
            ' failed load.
            Dim crs As Cursor = Cursor.Current
            Try
                Cursor.Current = Cursors.WaitCursor
                Dim item = TryCast(Me.cmbLayout.EditValue, Controllers.AnalyseItem)
                If item Is Nothing Then
                    Return
                End If
                Me.txtNaam.EditValue = item.Naam

                Dim layout = Me.controller.GetAnalyse(item.ID)

                Using st As New MemoryStream(layout.Layout)
                    RestoreLayout(st)
                End Using
            Finally
                Cursor.Current = crs
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Applies a serialized layout, then adds back every listed designer field that is missing
    ''' after the restore, so those fields stay available in the customization list. Fields already
    ''' present are skipped, so no field is added twice.
    ''' </summary>
    Private Sub RestoreLayout(ByVal stream As MemoryStream)
        Me.PivotGridControl1.RestoreLayoutFromStream(stream, OptionsLayoutBase.FullLayout)

        For Each fld As PivotGridField In New PivotGridField() {
                                          fieldArrangement,
                                          fieldReserveringnummer1,
                                          fieldKlantID1,
                                          fieldContactpersoon1,
                                          fieldAdres1,
                                          fieldPostcode1,
                                          fieldPlaats1,
                                          fieldLand1,
                                          fieldAanvraagdatum,
                                          fieldAanvraagdatum1,
                                          fieldAanvraagdatum2,
                                          fieldTaal1,
                                          fieldTelefoonThuis1,
                                          fieldTelefoonMobiel1,
                                          fieldEmail1,
                                          fieldVlag1,
                                          fieldFactuurnummer1,
                                          fieldVolwassen1,
                                          fieldVrijveld11,
                                          fieldVrijveld21,
                                          fieldVrijveld31,
                                          fieldVrijveld41,
                                          fieldVrijveld51,
                                          fieldBron1,
                                          fieldExternReserveringnummer1,
                                          fieldMailen1,
                                          fieldBaby1,
                                          fieldKleur1,
                                          fieldGroep1,
                                          fieldVakantie1,
                                          fieldTouroperator1,
                                          fieldTouroperatorID1,
                                          fieldKlantType1,
                                          fieldAantalPersonen1,
                                          fieldStatusText1,
                                          fieldStatus1,
                                          fieldKind1,
                                          fieldMemo1,
                                          fieldEigenKemerk1,
                                          fieldTouroperatorProvisieBedrag1,
                                          fieldTouroperatorBtwPercentage,
                                          fieldTouroperatorProvisiePercentage1,
                                          fieldDag,
                                          fieldDag3,
                                          fieldDag2,
                                          fieldDag1,
                                          fieldAccommodatieCodes1,
                                          fieldAccommodaties2,
                                          fieldTotaalInclusiefBtw1,
                                          fieldBetaald1,
                                          fieldHuurInclusiefVoorKorting1,
                                          fieldHuurInclusief1,
                                          fieldHuurExclusief1,
                                          fieldKostenInclusief1,
                                          fieldKostenExclusief1,
                                          fieldIngechecked1,
                                          fieldGevondenVia1,
                                          fieldProvisieBedrag1
        }
            If (Not Me.PivotGridControl1.Fields.Contains(fld)) Then
                Me.PivotGridControl1.Fields.Add(fld)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Appends two groups to each pivot grid popup menu: the Excel exports, reusing the toolbar
    ''' items' captions and images, and layout copy and paste through the clipboard. BeginGroup
    ''' starts each group with a separator.
    ''' </summary>
    Private Sub PivotGridControl1_PopupMenuShowing(sender As Object, e As DevExpress.XtraPivotGrid.PopupMenuShowingEventArgs) Handles PivotGridControl1.PopupMenuShowing
        Dim toPdfmenuItem As New DXMenuItem(Me.ToolStripMenuItem1.Text, AddressOf Me.ToolStripMenuItem1_Click, Me.ToolStripMenuItem1.Image)
        toPdfmenuItem.BeginGroup = True
        e.Menu.Items.Add(toPdfmenuItem)
        e.Menu.Items.Add(New DXMenuItem(Me.ToolStripMenuItem2.Text, AddressOf Me.ToolStripMenuItem2_Click, Me.ToolStripMenuItem2.Image))

        Dim exportToClipboard As New DXMenuItem(Resources.ResourceStrings.ExportLayoutToClipBoard, AddressOf Me.ExportToClipBoard, My.Resources.arrow_right_blue)
        exportToClipboard.BeginGroup = True
        e.Menu.Items.Add(exportToClipboard)
        e.Menu.Items.Add(New DXMenuItem(Resources.ResourceStrings.ImportLayoutFromClipBoard, AddressOf Me.ImportFromClipboard, My.Resources.import1))

    End Sub

    ''' <summary>
    ''' Serializes the full grid layout and returns it as text. Position is reset to 0 because
    ''' saving leaves it at the end, where ReadToEnd would read nothing.
    ''' </summary>
    Public Function GetCurrentLayout() As String
        Using ms As New MemoryStream()
            PivotGridControl1.SaveLayoutToStream(ms, OptionsLayoutBase.FullLayout)
            ms.Position = 0
            Using result As New StreamReader(ms)
                Return result.ReadToEnd()
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Restores the layout from raw bytes; exceptions are caught and discarded, so the caller gets
    ''' no error for a layout that cannot be read.
    ''' </summary>
    Public Sub SetCurrentLayout(ByVal layout As Byte())
        Try
            Using ms As New MemoryStream(layout)
                RestoreLayout(ms)
            End Using
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Turns the text into bytes with ASCII encoding and forwards them to the byte overload,
    ''' pairing with GetCurrentLayout for the clipboard round trip.
    ''' </summary>
    Public Sub SetCurrentLayout(ByVal layout As String)
        Try
            Dim _layout As String = layout
            Dim layoutArray As Byte() = (New System.Text.ASCIIEncoding).GetBytes(_layout)

            SetCurrentLayout(layoutArray)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ImportFromClipboard(ByVal sender As Object, ByVal e As EventArgs)
        ' With no text on the clipboard CStr yields Nothing; the string overload's Catch then
        ' absorbs the failed encoding, and the grid stays unchanged.
        Me.SetCurrentLayout(CStr(Clipboard.GetData(DataFormats.Text)))
    End Sub
    Private Sub ExportToClipBoard(ByVal sender As Object, ByVal e As EventArgs)
        Clipboard.SetData(DataFormats.Text, Me.GetCurrentLayout())
    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        ' Fetches report rows for the From and To-and-including dates and assigns them through
        ' DataSource, which rebinds the grid and reloads the layout list; the raw EditValues are
        ' passed through without conversion.
        Me.DataSource = Controllers.ReserveringLijstController.CreateDagRapportage(Me.BarEditItem1.EditValue, Me.BarEditItem3.EditValue)
    End Sub

End Class
