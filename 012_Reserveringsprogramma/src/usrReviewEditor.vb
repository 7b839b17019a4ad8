' A user control that edits one Review held by a ReviewBeheerController. It shows the review's
' name and default hide-online flag, its questions, its results, and a checklist of
' accommodations. It registers as an observer of the controller, and the controller pushes changes
' into UpdateView, which rebinds the grids. User edits go back through the controller's Wijzig and
' Swith methods. The varInInit and varInViewUpdate flags mark the stretches where the control
' fills itself from the model, so change events do not write those values back. Text comparison
' here is case-insensitive, which also applies to the FieldName checks in the grid handlers.
Option Compare Text
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Data
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports Garrofen.Utils
Public Class usrReviewEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Review, ViewUpdateArgs)

    ''' <summary>
    ''' Raised after each full rebind in UpdateView and whenever the focused or selected question
    ''' row changes; a single click can raise it more than once, so handlers should tolerate
    ''' repeats.
    ''' </summary>
    Public Event QuestionRowChanged As EventHandler

    Private Const TABNEW As String = "tabNew"
    ''' <summary>
    ''' Assigned only by the public constructor; most event handlers call it without a Nothing
    ''' check.
    ''' </summary>
    Private _controller As ReviewBeheerController

    ''' <summary>
    ''' Both flags stay True while the designer controls and data sources are set up, because
    ''' _controller is still Nothing at that point; the Finally clears them even if loading fails.
    ''' </summary>
    Private Sub New()
        Try
            varInInit = True
            varInViewUpdate = True
            InitializeComponent()
            btnAfbeeldingToevoegen.ImageOptions.Image = My.Resources.add2
            btnAfbeeldingWijzigen.ImageOptions.Image = My.Resources.edit
            btnAfbeeldingVerwijderen.ImageOptions.Image = My.Resources.delete2

            GenerateLandenTabs(TaalLijstController.InstanceGet.FetchAll)

            OmschrijvingenPanel.Dock = DockStyle.Fill
            OmschrijvingenPanel.BackColor = Color.Transparent

            PanelOnlineOmschrijving.Dock = DockStyle.Fill
            PanelOnlineOmschrijving.BackColor = Color.Transparent

            ' The accommodation list is assigned here only, which fires
            ' GridViewAccommodaties_DataSourceChanged to build the columns; the display-text
            ' handlers later cast this DataSource to List(Of Accommodatie).
            GridControlAccommodaties.DataSource = AccommodatieLijstController.InstanceGet.FetchWithGroep
            GridControlAccommodaties.RefreshDataSource()

            LabelNaam.Text = My.Resources.UIStrings.Naam1
            tabAccommodaties.Text = My.Resources.UIStrings.Accommodaties
            LabelControl7.Text = My.Resources.UIStrings.GeselecteerdeRijen
            btnAanvinken.Text = My.Resources.UIStrings.Aanvinken
            btnUitvinken.Text = My.Resources.UIStrings.Uitvinken

            LabelOmschrijving.Text = Garrofen.Dto.Resources.ResourceStrings.Description
        Finally
            varInViewUpdate = False
            varInInit = False
        End Try
    End Sub

    ''' <summary>
    ''' Chains to the private constructor first, so both guard flags are already False when the
    ''' control registers with the controller.
    ''' </summary>
    Public Sub New(controller As ReviewBeheerController)
        MyClass.New()
        _controller = controller
        _controller.AddObserver(Me)
    End Sub
    Private varIsReadOnly As Boolean = False
    ''' <summary>
    ''' Setting True disables or locks every child control at once, and UpdateView applies it again
    ''' on each refresh; setting False only clears the flag and does not re-enable anything.
    ''' </summary>
    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(value As Boolean)
            varIsReadOnly = value
            If value Then
                SetReadOnly(Me)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Recurses through the control tree: editors become read-only, Gantt viewers get their own
    ''' flag, and grids are disabled whole. Any other control is disabled after its children are
    ''' processed, so the user control itself ends up with Enabled = False.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf control Is DevExpress.XtraEditors.BaseEdit Then
            DirectCast(control, DevExpress.XtraEditors.BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf control Is GanttViewerPerJaar Then
            DirectCast(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf control Is GridControl Then
            control.Enabled = False
        Else
            If control.Controls.Count > 0 Then
                For Each child As Control In control.Controls
                    SetReadOnly(child)
                Next
                control.Enabled = False
            Else
                control.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Errors of type User1 show a check icon instead of the provider's default error icon.
    ''' </summary>
    Private Sub DxErrorProvider1_GetErrorIcon(e As GetErrorIconEventArgs) Handles DxErrorProvider1.GetErrorIcon
        If e.ErrorType = ErrorType.User1 Then
            e.ErrorIcon = My.Resources.check2
        End If
    End Sub

    ''' <summary>
    ''' Only docks the description panel and stretches txtOmschrijving to its width, minus a 5-pixel
    ''' margin.
    ''' </summary>
    Private Sub GenerateLandenTabs(landen As List(Of Taal))
        OmschrijvingenPanel.Dock = DockStyle.Fill
        txtOmschrijving.Width = OmschrijvingenPanel.Width - txtOmschrijving.Left - 5
    End Sub

    Private varInInit As Boolean
    Private varInViewUpdate As Boolean
    ''' <summary>
    ''' Returns early when the review is Nothing, after clearing only the description box. Otherwise
    ''' it re-applies read-only mode before deciding whether to rebind.
    ''' </summary>
    Public Sub UpdateView(observable As Review, viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of Review, ViewUpdateArgs).UpdateView

        varInViewUpdate = True
        Try
            If observable Is Nothing Then
                txtOmschrijving.Text = ""
                Exit Sub
            End If
            If IsReadOnly Then
                SetReadOnly(Me)
            End If
            ' Rebinding happens only for multi-property or CRUD updates. For example,
            ' MeerderePropertiesGewijzigd=False with IsCrudActie=False exits here, while False
            ' with True continues, so a single-field change leaves the grids and text boxes as
            ' they are.
            If Not viewUpdateArgs.MeerderePropertiesGewijzigd AndAlso viewUpdateArgs.IsCrudActie = False Then
                Exit Sub
            End If
            chkHideOnline.Checked = observable.HideNewReviewResult
            txtNaam.Text = observable.Name
            GridControlQuestions.DataSource = observable.ReviewQuestion
            GridViewQuestions.RefreshData()
            ' The accommodation list itself is unchanged; refreshing makes the grid re-query the
            ' unbound checkmark column against the new Review.
            GridViewAccommodaties.RefreshData()
            GridControlResults.DataSource = observable.ReviewResult
            GridViewResults.RefreshData()

            RaiseEvent QuestionRowChanged(Me, EventArgs.Empty)
        Finally
            varInViewUpdate = False
        End Try
    End Sub

    Private varDisableNotifyAccommodatie As Boolean
    ''' <summary>
    ''' Only stores the value required by the observer interface; nothing in this control reads it.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Review, ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotifyAccommodatie
        End Get
        Set(value As Boolean)
            varDisableNotifyAccommodatie = value
        End Set
    End Property

    ''' <summary>
    ''' Uses CellValueChanging rather than CellValueChanged, so the controller gets the new check
    ''' state (e.Value) as soon as the box is toggled.
    ''' </summary>
    Private Sub GridView1_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles GridViewAccommodaties.CellValueChanging
        If e.Column.FieldName = "CheckMarkSelection" Then
            Dim accommodatieRij As Accommodatie = GridViewAccommodaties.GetRow(e.RowHandle)
            _controller.WijzigAccommodatie(accommodatieRij, e.Value)
        End If
    End Sub

    ''' <summary>
    ''' Marks every selected accommodation row as linked to the review; the refresh afterwards makes
    ''' the unbound column re-read the state from Review.ReviewAccommodation.
    ''' </summary>
    Private Sub btnAanvinken_Click(sender As Object, e As EventArgs) Handles btnAanvinken.Click
        For Each i As Integer In GridViewAccommodaties.GetSelectedRows()
            Dim accommodatieRij As Accommodatie = GridViewAccommodaties.GetRow(i)
            _controller.WijzigAccommodatie(accommodatieRij, True)
        Next
        GridViewAccommodaties.RefreshData()
    End Sub

    Private Sub btnUitvinken_Click(sender As Object, e As EventArgs) Handles btnUitvinken.Click
        For Each i As Integer In GridViewAccommodaties.GetSelectedRows()
            Dim accommodatieRij As Accommodatie = GridViewAccommodaties.GetRow(i)
            _controller.WijzigAccommodatie(accommodatieRij, False)
        Next
        GridViewAccommodaties.RefreshData()
    End Sub

    ''' <summary>
    ''' A group cell shows the group's Naam, looked up through ListSourceRowIndex in the source
    ''' list; a Nothing group or a Nothing lookup shows an empty cell.
    ''' </summary>
    Private Sub GridViewAccommodaties_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewAccommodaties.CustomColumnDisplayText
        If e.Column.FieldName = "ReserveringGroep" Then
            If DirectCast(e.Value, ReserveringGroep) Is Nothing Then
                e.DisplayText = ""
            Else
                Dim rg = DirectCast(GridControlAccommodaties.DataSource, List(Of Accommodatie))(e.ListSourceRowIndex).ReserveringGroep
                If rg IsNot Nothing Then
                    e.DisplayText = rg.Naam
                Else
                    e.DisplayText = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Computes the unbound checkmark: True when Review.ReviewAccommodation has an item whose
    ''' AccommodationID equals the row's ID, otherwise False. For example, a row with ID 7 is
    ''' checked only if some ReviewAccommodation has AccommodationID 7. If there is no controller or
    ''' review, e.Value is left untouched.
    ''' </summary>
    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridViewAccommodaties.CustomUnboundColumnData
        Dim varAccommodatie = DirectCast(e.Row, Accommodatie)
        If _controller IsNot Nothing Then
            If _controller.Review IsNot Nothing Then
                Dim ra = (From item In _controller.Review.ReviewAccommodation
                          Where item.AccommodationID = varAccommodatie.ID).Select(
                       Function(x) x).FirstOrDefault
                If e.Column.FieldName = "CheckMarkSelection" Then
                    If ra IsNot Nothing Then
                        e.Value = True
                    Else
                        e.Value = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns every generated column into a read-only, non-groupable column and shows only Naam and
    ''' ReserveringGroep. It then adds the unbound checkbox column at position 0 as the only
    ''' editable one. BeginUpdate/EndUpdate batches the layout work into one repaint.
    ''' </summary>
    Private Sub GridViewAccommodaties_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewAccommodaties.DataSourceChanged
        GridViewAccommodaties.BeginUpdate()
        Dim repositoryItemCheckedComboBoxEdit As RepositoryItemCheckEdit
        Try
            Dim column As GridColumn
            For Each column In GridViewAccommodaties.Columns
                column.OptionsColumn.AllowEdit = False
                column.OptionsColumn.ReadOnly = True
                column.OptionsColumn.AllowGroup = False

                Select Case column.FieldName
                    Case "Naam"
                        column.Visible = True
                        column.Caption = My.Resources.UIStrings.Naam
                    Case "ReserveringGroep"
                        column.Visible = True
                        column.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                        column.AppearanceCell.Options.UseTextOptions = True
                        column.Caption = My.Resources.UIStrings.Groep
                        ' Filtering works on the display text, that is the group name produced in
                        ' CustomColumnDisplayText, matched with Contains, rather than on the
                        ' ReserveringGroep object.
                        column.FilterMode = ColumnFilterMode.DisplayText
                        column.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                        column.GroupInterval = ColumnGroupInterval.Value
                        column.FieldNameSortGroup = "ReserveringGroep"
                    Case Else
                        column.Visible = False
                End Select
            Next
            ' Creates the repository editor by its registered editor name and casts it to a check
            ' editor for the checkmark column.
            repositoryItemCheckedComboBoxEdit = TryCast(GridControlAccommodaties.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)

            Dim gridcol As GridColumn = GridViewAccommodaties.Columns.Add
            gridcol.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
            gridcol.Visible = True
            gridcol.VisibleIndex = 0
            gridcol.FieldName = "CheckMarkSelection"
            gridcol.Caption = My.Resources.UIStrings.Toepassen
            gridcol.OptionsColumn.ShowCaption = True
            gridcol.OptionsColumn.AllowEdit = True
            gridcol.OptionsColumn.AllowSize = False
            ' A Boolean unbound type makes the grid ask GridView1_CustomUnboundColumnData for each
            ' row's value.
            gridcol.UnboundType = DevExpress.Data.UnboundColumnType.Boolean
            gridcol.Width = DrawingUtils.PixelsToScreen(70)
            gridcol.ColumnEdit = repositoryItemCheckedComboBoxEdit

            GridViewAccommodaties.BestFitColumns()
        Finally
            GridViewAccommodaties.EndUpdate()
        End Try
    End Sub
    ''' <summary>
    ''' Skipped while UpdateView fills txtNaam, so loading a review does not echo its name back to
    ''' the controller.
    ''' </summary>
    Private Sub txtNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtNaam.EditValueChanged
        If Not varInViewUpdate Then
            _controller.WijzigName(txtNaam.Text)
        End If
    End Sub

    Private Sub GridViewQuestions_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles GridViewQuestions.FocusedRowChanged
        RaiseEvent QuestionRowChanged(Me, EventArgs.Empty)
    End Sub
    Private Sub GridViewQuestions_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridViewQuestions.SelectionChanged
        RaiseEvent QuestionRowChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A double click opens the question dialog for the first selected row. The nonzero selection
    ''' count acts as True, and the dialog shares the controller and is disposed when it closes.
    ''' </summary>
    Private Sub GridViewQuestions_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridViewQuestions.RowClick
        If e.Clicks > 1 Then
            If GridViewQuestions.GetSelectedRows.Count Then
                Dim question As ReviewQuestion = GridViewQuestions.GetRow(GridViewQuestions.GetSelectedRows.FirstOrDefault)
                Using f As New frmReviewQuestion(_controller, question)
                    f.StartPosition = FormStartPosition.CenterParent
                    f.ShowDialog(Me)
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives the question columns Dutch captions and hides all other fields; ReviewQuestionOrder is
    ''' the primary ascending sort, so questions list in their configured order.
    ''' </summary>
    Private Sub GridViewQuestions_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewQuestions.DataSourceChanged
        Dim column As GridColumn
        For Each column In GridViewQuestions.Columns
            Select Case column.FieldName
                Case "Title"
                    column.Caption = "Titel"
                Case "Description"
                    column.Caption = "Beschrijving"
                Case "Required"
                    column.Caption = "Verplicht"
                Case "ShowInReview"
                    column.Caption = "Toon in Review"
                Case "ShowInTotals"
                    column.Caption = "Toon in overzicht"
                Case "ReviewQuestionOrder"
                    column.SortOrder = ColumnSortOrder.Ascending
                    column.SortIndex = 0
                    column.Caption = "Volgordenummer"
                Case Else
                    column.Visible = False
            End Select
        Next
        GridViewQuestions.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Lays out results as Datum, Accommodatie, Gemiddelde, Naam, Woonplaats, Titel, Beschrijving,
    ''' from index 0 to 6. Datum sorts descending so the newest results come first, and Beschrijving
    ''' absorbs the remaining width.
    ''' </summary>
    Private Sub GridControlResults_DataSourceChanged(sender As Object, e As EventArgs) Handles GridControlResults.DataSourceChanged
        Dim column As GridColumn
        For Each column In GridViewResults.Columns
            Select Case column.FieldName
                Case "Title"
                    column.Caption = "Titel"
                    column.VisibleIndex = 5
                    column.Width = 300
                Case "Description"
                    column.Caption = "Beschrijving"
                    column.VisibleIndex = 6
                    GridViewResults.AutoFillColumn = column
                Case "Average"
                    column.Caption = "Gemiddelde"
                    column.VisibleIndex = 2
                    column.Width = 60
                Case "Name"
                    column.Caption = "Naam"
                    column.VisibleIndex = 3
                    column.Width = 200
                Case "City"
                    column.Caption = "Woonplaats"
                    column.VisibleIndex = 4
                    column.Width = 160
                Case "DateTime"
                    column.Caption = "Datum"
                    GridViewResults.SortInfo.Add(column, DevExpress.Data.ColumnSortOrder.Descending)
                    column.VisibleIndex = 0
                    column.Width = 160
                Case "AccommodationID"
                    column.Caption = "Accommodatie"
                    column.VisibleIndex = 1
                    column.Width = 200
                Case Else
                    column.Visible = False
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Shows the accommodation name instead of the ID by searching the accommodation grid's list.
    ''' For example, ID 12 shows the Naam of accommodation 12, and an ID not in the list yields
    ''' Nothing through the null-conditional operators.
    ''' </summary>
    Private Sub GridViewResults_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewResults.CustomColumnDisplayText
        If e.Column.FieldName = "AccommodationID" Then
            e.DisplayText = (TryCast(GridControlAccommodaties.DataSource, List(Of Accommodatie)).Where(Function(a) a.ID = e.Value)?.FirstOrDefault)?.Naam
        End If
    End Sub

    ''' <summary>
    ''' A double click opens the linked reservation in its own editor under the parent form; results
    ''' without a ReservationID do nothing.
    ''' </summary>
    Private Sub GridViewResults_RowClick(sender As Object, e As RowClickEventArgs) Handles GridViewResults.RowClick
        If e.Clicks > 1 Then
            If GridViewResults.GetSelectedRows.Count Then
                Dim result As ReviewResult = GridViewResults.GetRow(GridViewResults.GetSelectedRows.FirstOrDefault)
                If result.ReservationID.HasValue Then
                    usrReservering.OpenItem(result.ReservationID.Value, ParentForm, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies only to detail views created when a result row is expanded; the master view returns
    ''' at once. Each detail view shows just the question and answer columns.
    ''' </summary>
    Private Sub GridControlResults_ViewRegistered(sender As Object, e As ViewOperationEventArgs) Handles GridControlResults.ViewRegistered
        If e.View Is GridViewResults Then Return
        Dim column As GridColumn
        For Each column In DirectCast(e.View, GridView).Columns
            Select Case column.FieldName
                Case "ReviewQuestion"
                    column.Caption = "Vraag"
                    column.VisibleIndex = 0
                Case "Resultvalue"
                    column.Caption = "Antwoord"
                    column.VisibleIndex = 1
                Case Else
                    column.Visible = False
            End Select
        Next
        DirectCast(e.View, GridView).BestFitColumns()
    End Sub

    ''' <summary>
    ''' A right-click on a data row focuses that row and replaces the menu with one toggle item. Its
    ''' label depends on the current HideOnline state, and its Tag carries the ReviewResult for
    ''' SwithShowOnline. Clicks outside rows leave e.Menu unchanged.
    ''' </summary>
    Private Sub GridViewResults_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridViewResults.PopupMenuShowing
        Try

            Dim hi As GridHitInfo = GridViewResults.CalcHitInfo(e.Point)
            If hi.InRow Then
                GridViewResults.FocusedRowHandle = hi.RowHandle
                Dim result As ReviewResult = GridViewResults.GetRow(hi.RowHandle)
                Dim menu As GridViewMenu = New GridViewMenu(GridViewResults)
                Dim item As New DevExpress.Utils.Menu.DXMenuItem(If(result.HideOnline, "Online tonen", "Online verbergen"), AddressOf SwithShowOnline)
                item.BeginGroup = True
                item.Tag = result
                menu.Items.Add(item)
                e.Menu = menu
                e.Menu.Show(hi.HitPoint)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the ReviewResult back from the menu item's Tag and hands it to the controller to flip
    ''' its hide-online state.
    ''' </summary>
    Private Sub SwithShowOnline(sender As Object, e As EventArgs)
        Dim Result As ReviewResult = DirectCast(DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem).Tag, ReviewResult)
        _controller.SwithHideOnline(Result)
    End Sub

    ''' <summary>
    ''' Hidden results are drawn grey. HighPriority lets this colour override the focus and
    ''' selection appearance. A row handle with no ReviewResult throws inside the Try and is left
    ''' unstyled.
    ''' </summary>
    Private Sub GridViewResults_RowStyle(sender As Object, e As RowStyleEventArgs) Handles GridViewResults.RowStyle
        Try
            Dim result As ReviewResult = GridViewResults.GetRow(e.RowHandle)
            If result.HideOnline Then
                e.Appearance.BackColor = Drawing.Color.FromArgb(186, 186, 186)
                e.Appearance.ForeColor = Drawing.Color.FromArgb(84, 84, 84)
                e.HighPriority = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the review's default hide-online setting only for user clicks, not while UpdateView
    ''' sets the checkbox from the model.
    ''' </summary>
    Private Sub TextEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkHideOnline.CheckedChanged
        If Not varInViewUpdate Then
            _controller.WijzigDefaultHideOnline(chkHideOnline.Checked)
        End If
    End Sub

End Class
