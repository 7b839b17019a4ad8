' Shows cost daily-report rows in a pivot grid and lets the user save, reload, rename and delete
' named pivot layouts through an AnalyseBeheerController. Setting DataSource binds the rows,
' refreshes the grid and calls FillAnalyses, which replaces the shared controller field and
' rebuilds the layout combo. The save, save-as, delete and selection handlers all use that
' controller, so FillAnalyses must have run while a connection string was present. Layouts are
' stored as byte arrays: saving writes the full grid layout into a MemoryStream, and selecting a
' combo item reads the stored bytes back into the grid. Option Compare Text makes the string
' comparisons against the new-layout entry case-insensitive.
Option Compare Text

Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports DevExpress.XtraEditors.Repository
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma.Controllers
Imports System.IO
Imports System.ComponentModel

Partial Public Class ursKostenDagRapportageMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl1 overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The controller created by FillAnalyses is disposed here together with the designer
        ' components, and only inside the disposing branch.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            If controller IsNot Nothing Then
                controller.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#Region "Methods"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PivotGridControl1.FieldsCustomization(PanelControl1)

        ' Captions and menu texts are replaced at run time with resource strings, overwriting
        ' whatever the designer set.
        cmbLayout.Caption = ResourceStrings.Layout
        txtNaam.Caption = ResourceStrings.Name
        btnOpslaan.Caption = ResourceStrings.Save
        btnOpslaanAls.Caption = ResourceStrings.SaveAs
        btnVerwijderen.Caption = ResourceStrings.Delete

        ToolStripMenuItem1.Text = ResourceStrings.ExportTo2003Excel
        ToolStripMenuItem2.Text = ResourceStrings.ExportTo2007Excel

        BarEditItem1.Caption = ResourceStrings.From
        BarEditItem3.Caption = ResourceStrings.ToAndInclude
        BarButtonItem2.Caption = ResourceStrings.Calculate
        ' The processing engine and the chart data-source limits are set in code after
        ' InitializeComponent.
        PivotGridControl1.OptionsData.DataProcessingEngine = CType(1, DevExpress.XtraPivotGrid.PivotDataProcessingEngine)
        PivotGridControl1.OptionsChartDataSource.MaxAllowedSeriesCount = 0
        PivotGridControl1.OptionsChartDataSource.MaxAllowedPointCountInSeries = 0

        ToolStripMenuItem1.Image = My.Resources.edit
        ToolStripMenuItem2.Image = My.Resources.edit
        btnVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete
        btnOpslaanAls.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disks
        btnOpslaan.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disk
        BarButtonItem2.ImageOptions.SvgImage = My.Resources.svgImages.check
    End Sub

    ''' <summary>
    ''' Run-time work is skipped in design mode, so the designer does not load analyses or lookup
    ''' lists.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        If Not Me.DesignMode() Then
            ' The default period is January 1 through December 31 of the current year.
            BarEditItem1.EditValue = New Date(DateTime.Now.Year, 1, 1)
            BarEditItem3.EditValue = New Date(DateTime.Now.Year, 12, 31)
            FillAnalyses()
            Try
                ' The lookup dictionaries are keyed by ID, so a duplicate ID makes ToDictionary
                ' throw. Any exception from the three fetches is caught and ignored, and the
                ' dictionaries not yet assigned keep their earlier values.
                _landen = LandLijstController.InstanceGet().FetchAll().ToDictionary(Function(l) l.ID)
                _talen = TaalLijstController.InstanceGet.FetchAll().ToDictionary(Function(l) l.ID)
                _rateplans = RateplanLijstController.InstanceGet().FetchAll().ToDictionary(Function(r) r.ID)
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the layout combo from the stored analyses of this report type. The old controller
    ''' is disposed first, so only one exists at a time. Without a connection string the method
    ''' returns at that point, leaving controller Nothing and the combo unchanged.
    ''' </summary>
    Private Sub FillAnalyses()

        If controller IsNot Nothing Then
            controller.Dispose()
            controller = Nothing
        End If

        If String.IsNullOrWhiteSpace(DatabaseController.ConnectionString) Then Return

        controller = New AnalyseBeheerController

        controller.FillAnalyses(AnalyseType.KostenDagrapportage)

        Dim items As List(Of AnalyseItem) = controller.GetAnalyses(AnalyseType.KostenDagrapportage)

        Dim layoutComboBox = DirectCast(cmbLayout.Edit, RepositoryItemComboBox)
        layoutComboBox.Items.Clear()

        ' The combo holds AnalyseItem objects plus one plain string. An AnalyseItem is displayed
        ' by its Naam, and any other value, such as the new-layout string, is displayed as it is.
        AddHandler layoutComboBox.CustomDisplayText, Sub(s, e)
                                                         If e.Value Is Nothing OrElse TypeOf e.Value IsNot AnalyseItem Then
                                                             e.DisplayText = e.Value
                                                             Return
                                                         End If
                                                         e.DisplayText = CType(e.Value, AnalyseItem).Naam
                                                     End Sub


        For Each item In items
            Dim add = layoutComboBox.Items.Add(item)
        Next

        ' The new-layout entry is appended last as a plain string. The handlers recognise it by
        ' comparing EditValue's text with ResourceStrings.NewLayout.
        layoutComboBox.Items.Add(ResourceStrings.NewLayout)

        ' The buttons are re-enabled or disabled from the user's rights each time the list is
        ' rebuilt.
        btnOpslaan.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_NewEdit")
        btnOpslaanAls.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_NewEdit")
        btnVerwijderen.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Analysis_Delete")
        BarButtonItem3.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Favorites_NewEdit")

    End Sub

    ''' <summary>
    ''' Assigning rows also reloads the layout list, and that recreates the controller.
    ''' </summary>
    Public Property DataSource As List(Of Garrofen.ReserveringsProgramma.Controllers.KostenDagRapportage)
        Get
            Return PivotGridControl1.DataSource
        End Get
        Set(value As List(Of Garrofen.ReserveringsProgramma.Controllers.KostenDagRapportage))
            PivotGridControl1.DataSource = value
            PivotGridControl1.RefreshData()
            FillAnalyses()
        End Set
    End Property


    Private Sub CreateBarBaseItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ChartControl1.SeriesTemplate.ChangeView(CType(47, DevExpress.XtraCharts.ViewType))
    End Sub


    ''' <summary>
    ''' Text is exported as values. Using disposes the dialog even when it is cancelled, and any
    ''' error is shown in a message box instead of propagating.
    ''' </summary>
    Private Sub ExportToExcel2003(sender As Object, e As EventArgs)

        Try

            Dim saveFiledialog As New SaveFileDialog()
            Dim options = New DevExpress.XtraPrinting.XlsExportOptions(DevExpress.XtraPrinting.TextExportMode.Value, False, False)
            saveFiledialog.DefaultExt = ".xls"
            saveFiledialog.Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"

            Using saveFiledialog
                If saveFiledialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    PivotGridControl1.ExportToXls(saveFiledialog.FileName, options)
                End If

            End Using

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same flow as the xls export, but with xlsx options, extension and filter.
    ''' </summary>
    Private Sub ExportToExcel2007(sender As Object, e As EventArgs)

        Try

            Dim saveFiledialog As New SaveFileDialog()
            Dim options = New DevExpress.XtraPrinting.XlsxExportOptions(DevExpress.XtraPrinting.TextExportMode.Value, False, False)
            saveFiledialog.DefaultExt = ".xlsx"
            saveFiledialog.Filter = "xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"

            Using saveFiledialog
                If saveFiledialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    PivotGridControl1.ExportToXlsx(saveFiledialog.FileName, options)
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

#End Region

    ''' <summary>
    ''' Overwrites the selected stored analysis. When nothing or the new-layout entry is selected,
    ''' it creates a new analysis instead. DirectCast requires any other EditValue to be an
    ''' AnalyseItem.
    ''' </summary>
    Private Sub btnOpslaan_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOpslaan.ItemClick
        Dim analyse As Analyse

        If cmbLayout.EditValue Is Nothing OrElse cmbLayout.EditValue.ToString = ResourceStrings.NewLayout Then
            analyse = New Analyse
        Else
            analyse = controller.GetAnalyse(DirectCast(cmbLayout.EditValue, AnalyseItem).ID)
        End If

        ' The name is read from txtNaam, so editing it and saving renames the selected layout.
        analyse.Naam = CStr(txtNaam.EditValue)
        analyse.Type = AnalyseType.KostenDagrapportage

        Using e1 As MemoryStream = New MemoryStream()

            ' FullLayout stores every layout option group, so RestoreLayout can rebuild the same
            ' grid state.
            Me.PivotGridControl1.SaveLayoutToStream(e1, DevExpress.Utils.OptionsLayoutBase.FullLayout)

            analyse.Layout = e1.GetBuffer()

        End Using

        controller.SaveAnalyse(analyse)

        ' Reloading refreshes the combo so that a newly created analysis appears in it.
        FillAnalyses()

    End Sub

    ''' <summary>
    ''' Always creates a new analysis, even when a stored layout is selected. Nothing is saved
    ''' unless the input box returns OK.
    ''' </summary>
    Private Sub btnOpslaanAls_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOpslaanAls.ItemClick
        Dim analyse As Analyse
        Dim x As Object = ""
        If frmInputbox.ShowInputBox(ResourceStrings.EnterName, ResourceStrings.EnterNameForReport, "", x) = DialogResult.OK Then
            analyse = New Analyse
            analyse.Naam = CStr(x)
            analyse.Type = AnalyseType.KostenDagrapportage

            Using e1 As MemoryStream = New MemoryStream()

                Me.PivotGridControl1.SaveLayoutToStream(e1, DevExpress.Utils.OptionsLayoutBase.FullLayout)

                analyse.Layout = e1.GetBuffer()

            End Using

            controller.SaveAnalyse(analyse)

            FillAnalyses()

        End If

    End Sub

    ''' <summary>
    ''' Acts only when a stored layout is selected. The combo is reloaded and the name and selection
    ''' are cleared even when the user answers No.
    ''' </summary>
    Private Sub btnVerwijderen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnVerwijderen.ItemClick

        If cmbLayout.EditValue IsNot Nothing AndAlso cmbLayout.EditValue.ToString <> ResourceStrings.NewLayout Then

            Dim item As AnalyseItem = cmbLayout.EditValue

            If DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(ResourceStrings.AreYouSureDeleteLayout, item.Naam), ResourceStrings.DeleteLayoutQ, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim analyse = controller.GetAnalyse(item.ID)
                controller.DeleteAnalyse(analyse)
            End If

            FillAnalyses()
            txtNaam.EditValue = ""
            cmbLayout.EditValue = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Clearing the combo or choosing the new-layout entry only empties the name box. Choosing a
    ''' stored layout fetches its bytes by ID and applies them to the grid. Finally restores the
    ''' previous cursor, also after the early return.
    ''' </summary>
    Private Sub cmbLayout_EditValueChanged(sender As Object, e As EventArgs) Handles cmbLayout.EditValueChanged
        If cmbLayout.EditValue Is Nothing OrElse cmbLayout.EditValue.ToString() = ResourceStrings.NewLayout Then
            txtNaam.EditValue = ""
        Else
            Dim oldCursor = Cursor.Current
            Try
                Cursor.Current = Cursors.WaitCursor

                Dim item As AnalyseItem = TryCast(cmbLayout.EditValue, AnalyseItem)

                ' TryCast lets any other non-AnalyseItem value leave the grid and the name box
                ' unchanged.
                If item Is Nothing Then Return

                txtNaam.EditValue = item.Naam

                Using stream As New MemoryStream(controller.GetAnalyse(item.ID).Layout)
                    RestoreLayout(stream)
                End Using
            Finally
                Cursor.Current = oldCursor
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Uses FullLayout, matching how both save handlers wrote the stream.
    ''' </summary>
    Private Sub RestoreLayout(ByVal stream As MemoryStream)
        PivotGridControl1.RestoreLayoutFromStream(stream, DevExpress.Utils.OptionsLayoutBase.FullLayout)
    End Sub

End Class
