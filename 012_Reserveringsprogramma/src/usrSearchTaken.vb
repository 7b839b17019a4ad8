' A user control that lists open tasks in a grid, lets the user tick them off as done, and opens a
' task's reservation on double-click. RefreshData binds the tasks and caches the reservation rows
' they point to, and the display-text handler reads that cache to describe each reservation.
' Because of that, RefreshData has to run before reservation cells can show more than their raw
' value. Ticking a task stores the change at once and restyles the grid. Option Compare Text makes
' string comparisons, including the FieldName cases, ignore letter case.
Option Compare Text
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Public Class usrSearchTaken
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Set only by RefreshData. Holds just the reservations whose ID appears on a listed task.
    ''' </summary>
    Private _reserveringen As List(Of ReserveringenGroupedView)

    Public Sub RefreshData()
        Dim Taken = TaakLijstController.GetOpenstaandeTaken()

        GridControl1.DataSource = Taken
        GridControl1.Refresh()

        ' This query is deferred, so it is evaluated inside the Where below.
        Dim taakWithReservationIds = (From t In Taken Where t.ReservationId.HasValue Select t.ReservationId.Value)
        ' ToList runs the query before the unit of work is disposed.
        Using uow = New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            _reserveringen = uow.ReserveringenGroupedView.FindAll().Where(Function(r) taakWithReservationIds.Contains(r.ID)).ToList()
        End Using
        GridView1.BestFitColumns()
        ' Ascending on Uitgevoerd puts False before True, so open tasks come first, each group
        ' ordered by date.
        GridView1.ClearSorting()
        GridView1.Columns("Uitgevoerd").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
        GridView1.Columns("UitvoerDatum").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
    End Sub

    ''' <summary>
    ''' Known fields get a caption, a fixed order and, except Uitgevoerd, read-only status. Every
    ''' other field is hidden and left out of the customization form, so Uitgevoerd is the only
    ''' editable column.
    ''' </summary>
    Private Sub GridView1_DataSourceChanged(sender As Object, e As EventArgs) Handles GridView1.DataSourceChanged
        For Each clm As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns
            Select Case clm.FieldName
                Case "Uitgevoerd"
                    clm.Caption = "#"
                    clm.ColumnEdit = UIHelper.GetCheckEdit()
                    clm.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    clm.VisibleIndex = 0
                Case "UitvoerDatum"
                    clm.Caption = My.Resources.UIStrings.Datum1
                    clm.OptionsColumn.ReadOnly = True
                    clm.OptionsColumn.AllowEdit = False
                    clm.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    clm.VisibleIndex = 1
                Case "Taakdefinitie"
                    clm.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    clm.OptionsColumn.ReadOnly = True
                    clm.OptionsColumn.AllowEdit = False
                    clm.VisibleIndex = 2
                Case "TaakDoel"
                    clm.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    clm.Caption = My.Resources.UIStrings.Voor
                    clm.OptionsColumn.ReadOnly = True
                    clm.OptionsColumn.AllowEdit = False
                    clm.VisibleIndex = 3
                Case "TaakSoort"
                    clm.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    clm.Caption = My.Resources.UIStrings.Soort
                    clm.OptionsColumn.ReadOnly = True
                    clm.OptionsColumn.AllowEdit = False
                    clm.VisibleIndex = 4
                Case "ReservationId"
                    clm.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    clm.Caption = My.Resources.UIStrings.Reservering
                    clm.OptionsColumn.ReadOnly = True
                    clm.OptionsColumn.AllowEdit = False
                    clm.VisibleIndex = 5
                Case Else
                    clm.Visible = False
                    clm.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next
    End Sub

    Private Sub GridView1_CustomColumnDisplayText(ByVal sender As Object, ByVal e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column.FieldName = "ReservationId" Then
            ' Example output: the reservation number, then arrival and departure in long-date
            ' form, then the accommodations. If no cached reservation matches, the raw ID is
            ' shown.
            Dim res = _reserveringen.Find(Function(r) r.ID = CInt(e.Value))
            If res IsNot Nothing Then e.DisplayText = String.Format("{0} | {1:D} - {2:D} in {3}", res.Reserveringnummer, res.Aankomstdatum, res.Vertrekdatum, res.Accommodaties)
        End If
        If e.Column.FieldName = "TaakDoel" Then
            ' Zero shows blank. Any other value shows the current user's name rather than a name
            ' looked up from the value.
            If CInt(e.Value) = 0 Then
                e.DisplayText = ""
            Else
                e.DisplayText = GebruikerBeheerController.CurrentUser.Naam
            End If
        End If
        If e.Column.FieldName = "TaakSoort" Then
            ' ListSourceRowIndex indexes the data source itself, so sorting the view does not
            ' shift it. The cast needs DataSource to be a List(Of Taak).
            Dim taak = CType(GridControl1.DataSource, List(Of Taak))(e.ListSourceRowIndex)
            e.DisplayText = taak.TaakDefinitie.TaakDoelWaarde
        End If
    End Sub

    Private Sub GridView1_RowStyle(sender As Object, e As RowStyleEventArgs) Handles GridView1.RowStyle
        ' Completed rows are struck through. The style is reset otherwise because appearances are
        ' reused between rows.
        If (GridView1.GetRowCellValue(e.RowHandle, "Uitgevoerd")) Then
            e.Appearance.FontStyleDelta = Drawing.FontStyle.Strikeout
        Else
            e.Appearance.FontStyleDelta = Drawing.FontStyle.Regular
        End If
    End Sub

    Private Sub GridView1_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanging
        ' Negative handles are not data rows.
        If e.RowHandle >= 0 Then
            If e.Column.FieldName = "Uitgevoerd" Then
                Dim taak = CType(GridView1.GetRow(e.RowHandle), Taak)
                ' The object and the database are both updated, so the grid and storage agree
                ' without reloading.
                taak.Uitgevoerd = e.Value
                TaakLijstController.SetTaakUitgevoerd(taak.ID, CBool(e.Value))
                GridView1.PostEditor()
                ' Refreshing reapplies the row style and the sort, so the ticked task moves among
                ' the completed ones.
                GridView1.RefreshData()
            End If
        End If
    End Sub

    Private Sub GridView1_RowClick(sender As Object, e As RowClickEventArgs) Handles GridView1.RowClick
        Dim taak = CType(GridView1.GetRow(e.RowHandle), Taak)
        ' Only double-clicks act. Tasks without a reservation are ignored.
        If e.Clicks = 2 Then
            If taak.ReservationId.HasValue Then usrReservering.OpenByID(taak.ReservationId.Value, ParentForm)
        End If
    End Sub
End Class
