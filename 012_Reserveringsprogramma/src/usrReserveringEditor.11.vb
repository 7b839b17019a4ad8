' Handles user actions in the reservation editor control. Buttons in the line grid's navigator
' move, lock, show or hide, and merge reservation lines through Controller, which owns the
' reservation's line list. Focus changes show the focused line's price breakdown and reapply the
' state of the lock button. A custom row filter, driven by a saved setting, hides print-hidden
' lines and child lines. GetValid gathers package deals for rent lines through a dictionary shared
' across calls. Other handlers format payment methods, validate the reservation number, report
' excluded tasks, limit date pickers and make the informational grid read-only. Option Compare
' Text makes string comparisons here case-insensitive.
Option Compare Text

Imports Garrofen.Business.Interfaces.Models
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Drawing
Imports System.ComponentModel
Imports System.Net.Mime.MediaTypeNames
Imports System.Windows.Media
Imports DataObject = Garrofen.Business.Interfaces.Models.DataObject
Imports DevExpress.Xpo.DB
Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Reservering, ViewUpdateArgs), IObserver(Of List(Of Klant), ViewUpdateArgs), IObserver(Of BtwPercentage, ViewUpdateArgs), IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    ''' <summary>
    ''' Dispatches on the button's Tag or Hint. Line positions come from IndexOf on
    ''' Controller.Reservering.ReserveringRegel, so the focused row must be the same object held in
    ''' that list; a row not in the list yields -1, which is passed to the controller unchanged.
    ''' </summary>
    Private Sub GridControlReserveringRegels_EmbeddedNavigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs) Handles GridControlReserveringRegels.EmbeddedNavigator.ButtonClick
        If CStr(e.Button.Tag) = "RegelOmlaag" Then
            Dim view = CType(GridControlReserveringRegels.FocusedView, GridView)
            Dim c = TryCast(view.GetFocusedRow(), ReserveringRegel)
            If c IsNot Nothing Then
                Dim index = Controller.Reservering.ReserveringRegel.IndexOf(c)
                Controller.RegelOmlaag(index)
                ' Moves focus one handle down so it follows the moved line: a line at handle 2
                ' goes to 3, and focus goes to 3. This works only while visible row order matches
                ' list order.
                view.FocusedRowHandle += 1
            End If
        ElseIf CStr(e.Button.Tag) = "RegelOmhoog" Then
            Dim view = CType(GridControlReserveringRegels.FocusedView, GridView)
            Dim c = TryCast(view.GetFocusedRow(), ReserveringRegel)
            If c IsNot Nothing Then
                Dim index = Controller.Reservering.ReserveringRegel.IndexOf(c)
                Controller.RegelOmhoog(index)
                ' Mirrors the move down: focus steps back one handle to stay on the line just
                ' moved up.
                view.FocusedRowHandle -= 1
            End If
        ElseIf CStr(e.Button.Tag) = "Lock" Then
            Dim view = CType(GridControlReserveringRegels.FocusedView, GridView)
            Dim c = TryCast(view.GetFocusedRow(), ReserveringRegel)
            If c IsNot Nothing Then
                Dim index = Controller.Reservering.ReserveringRegel.IndexOf(c)
                If c.Lock = True Then
                    Controller.LockRow(index, False)
                    e.Button.ImageIndex = 11
                Else
                    Controller.LockRow(index, True)
                    e.Button.ImageIndex = 11
                End If
                ' Resetting the focus to -1 and back raises FocusedRowChanged again, so the price
                ' display and the lock button are refreshed for the line that was just toggled.
                Dim lastFocus = view.FocusedRowHandle
                GridViewReserveringRegels.FocusedRowHandle = -1
                GridViewReserveringRegels.FocusedRowHandle = lastFocus
            End If
        ElseIf e.Button.Hint = "Hide" Then
            ' The setting is saved and read by CustomRowFilter, so RefreshData reruns the filter
            ' and rows hidden on print appear or vanish.
            My.Settings.ToonHiddenRows = Not My.Settings.ToonHiddenRows
            If My.Settings.ToonHiddenRows Then
                e.Button.ImageIndex = 13
                GridViewReserveringRegels.RefreshData()
            Else
                e.Button.ImageIndex = 14
                GridViewReserveringRegels.RefreshData()
            End If
        ElseIf e.Button.Hint = "Samenvoegen" Then
            ' A Yes answer tells the controller to merge locked lines too; No leaves them out of
            ' the merge.
            Dim samenvoegen = MessageBox.Show(Me, "Geblokkeerde regels ook samenvoegen?", "Samenvoegen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
            Controller.SamenvoegenRegels(samenvoegen)
        End If
    End Sub

    ''' <summary>
    ''' Shows the focused top-level line's Calculation markup as the HTML template of txtPrijs,
    ''' styled as a spaced table. With no focused line the previous content stays.
    ''' </summary>
    Private Sub SetPrijsStatus()
        Dim sr = TryCast(GridViewReserveringRegels.GetFocusedRow(), ReserveringRegel)
        If sr IsNot Nothing Then
            Me.txtPrijs.HtmlTemplate.Template = sr.Calculation
            Me.txtPrijs.HtmlTemplate.Styles = "
td {
    display: table-cell;
    padding: 2px;
}
table {
    display: table;
    border-collapse: separate;
    box-sizing: border-box;
    text-indent: initial;
    white-space: normal;
    line-height: normal;
    text-align: start;
    border-spacing: 2px;
    border-color: gray;
}
"
        End If
    End Sub

    Private Sub GridViewReserveringRegels_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles GridViewReserveringRegels.FocusedRowChanged, GridViewSubregels.FocusedRowChanged
        Try
            ' Reads from the focused view, so it also serves the detail view of sub-lines, which
            ' this handler handles too. A focused row that is not a ReserveringRegel makes CType
            ' throw, and the empty Catch ends the handler.
            Dim rw As ReserveringRegel = CType(GridControlReserveringRegels.FocusedView, GridView).GetFocusedRow
            If rw Is Nothing Then Return

            SetPrijsStatus()

            ' Finds the lock button by its Hint, while the click handler matches it by its Tag.
            For Each b As NavigatorCustomButton In GridControlReserveringRegels.EmbeddedNavigator.Buttons.CustomButtons
                If b?.Hint = "Lock" Then
                    If rw.Lock Then
                        b.ImageIndex = 11
                    Else
                        b.ImageIndex = 11
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Collects the package deals that fit each rent line of the reservation. Lookups are cached
    ''' per key in the control's cache.
    ''' </summary>
    Private Function GetValid(aankomstdatum As Date, vertrekdatum As Date, reserveringRegels() As ReserveringRegel, aantalPersonen As Integer, voorraad As List(Of CostOutstanding)) As List(Of ArrangementItem)
        Dim output = New List(Of ArrangementItem)()

        Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Only accommodation lines are looked up; other line kinds add nothing to the result.
            For Each sr In reserveringRegels
                If sr.RegelSoort = RegelSoort.Accommodatie Then
                    ' The cache key joins the line's cost period (arrival or departure when unset,
                    ' short-date format), accommodation and party size. For example, accommodation
                    ' 12 and 4 persons give a key ending "_12_4", so rent lines with equal
                    ' values reuse one lookup.
                    Dim key = $"{If(sr.KostenVanaf, aankomstdatum):d}{If(sr.KostenTotEnMet, vertrekdatum):d}_{sr.Accommodatie}_{aantalPersonen}"
                    ' The cache is a control field, so a hit can return a list built in an earlier
                    ' call with the same key.
                    If cache.ContainsKey(key) Then
                        output.AddRange(cache(key))
                    Else
                        ' Packages are checked against the reservation's arrival and departure,
                        ' not the line's own cost period, though the key is built from that
                        ' period.
                        Dim arrangementen = ArrangementLijstController.InstanceGet().FetchAll.Where(Function(ArrangementItem) ArrangementItem.ISValidForDate(aankomstdatum) AndAlso ArrangementItem.ISValidForDate(vertrekdatum)).ToList()
                        ' Only accommodations that hold the party qualify: with 5 persons, one of
                        ' capacity 4 is dropped.
                        Dim accomodations = AccommodatieLijstController.InstanceGet().FetchAll().Where(Function(accommodatie) accommodatie.Capaciteit >= aantalPersonen)

                        Dim out = New List(Of ArrangementItem)

                        ' Each of those packages that includes the line's accommodation, when that
                        ' accommodation holds the party.
                        For Each accommodatie In accomodations.Where(Function(a) a.ID = sr.Accommodatie)
                            For Each arr In arrangementen.Where(Function(a) a.ArrangementAccommodaties.Any(Function(aa) aa.Accommodatie = accommodatie.ID))
                                ' Each match is stored as a triple of package, line and
                                ' accommodation, converted to an ArrangementItem.
                                out.Add((arr, sr, accommodatie))
                            Next
                        Next

                        ' Empty results are cached as well, so a line with no matching package is
                        ' not looked up again.
                        cache(key) = out
                        output.AddRange(out)
                    End If
                End If
            Next
        End Using

        ' One package can appear more than once when several lines match it.
        Return output
    End Function

    Private Sub GridViewBetalingen_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewBetalingen.CustomColumnDisplayText
        If e.Column.FieldName = "Via" Then
            ' Non-negative values are payment method IDs and show the method's name, or nothing
            ' when the ID is not found. Negative values mark entries that came from the accounting
            ' import.
            If CInt(e.Value) >= 0 Then
                e.DisplayText = BetaalwijzeLijstController.InstanceGet().GetById(CInt(e.Value))?.Naam
            Else
                e.DisplayText = "Import boekhouding"
            End If
        End If
    End Sub

    Private Sub txtReserveringnummer_Validating(sender As Object, e As CancelEventArgs) Handles txtReserveringnummer.Validating
        ' Accepts an empty value or a positive number. Zero or a negative number cancels
        ' validation, which keeps focus in the editor.
        If txtReserveringnummer.EditValue Is Nothing OrElse CType(txtReserveringnummer.EditValue, Integer) > 0 Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The two checks are independent. With the setting off, print-hidden lines are hidden. Lines
    ''' with a Parent are always hidden at top level. Handled makes the decision final for that row.
    ''' </summary>
    Private Sub GridViewReserveringRegels_CustomRowFilter(sender As Object, e As RowFilterEventArgs) Handles GridViewReserveringRegels.CustomRowFilter
        If My.Settings.ToonHiddenRows = False AndAlso CType(GridViewReserveringRegels.GetRow(GridViewReserveringRegels.GetRowHandle(e.ListSourceRow)), ReserveringRegel).HideOnPrint = True Then
            e.Visible = False
            e.Handled = True
        End If

        If CType(GridViewReserveringRegels.GetRow(GridViewReserveringRegels.GetRowHandle(e.ListSourceRow)), ReserveringRegel).Parent IsNot Nothing Then
            e.Visible = False
            e.Handled = True
        End If
    End Sub

    Private Sub chkTaken_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles chkTaken.ItemCheck
        ' Skipped while the view is being filled, so checks set by code are not sent back to the
        ' controller.
        If Not varInViewupdate Then
            Dim chkList As New List(Of Integer)
            For Each li As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkTaken.Items
                ' Every unchecked task counts as excluded, so the controller always receives the
                ' full excluded list, not only the change.
                If Not li.CheckState = CheckState.Checked Then
                    chkList.Add(CType(li.Value, TaakDefinitie).ID)
                End If
            Next
            Controller.WijzigExcludedTasks(chkList)
        End If
    End Sub

    Private Sub GridControlReserveringRegels_ViewRegistered(sender As Object, e As ViewOperationEventArgs) Handles GridControlReserveringRegels.ViewRegistered
        ' Matches the detail view's name without regard to case and adds its columns once it is
        ' registered.
        If e.View.Name.ToLower = "GridViewSubRegels".ToLower Then
            RegisterColumns(e.View)
        End If
    End Sub

    ''' <summary>
    ''' An empty editor starts at the arrival date. The picker is limited to the stay only when the
    ''' value already lies within it: for a stay from the 1st to the 8th and a value on the 3rd, the
    ''' limits become the 1st and the 8th. A value outside the stay leaves the limits as they were.
    ''' </summary>
    Private Sub BeforeShowKostenVanaf(sender As Object, e As EventArgs)
        Dim datum As DateEdit = CType(sender, DateEdit)

        If datum.EditValue Is Nothing Then
            datum.EditValue = Controller.Reservering.Aankomstdatum
        End If

        Dim picker As New DateRange(Controller.Reservering.Aankomstdatum, Controller.Reservering.Vertrekdatum)

        If picker.Contains(CDate(datum.EditValue)) Then
            datum.Properties.MinValue = Controller.Reservering.Aankomstdatum
            datum.Properties.MaxValue = Controller.Reservering.Vertrekdatum
        End If
    End Sub

    ''' <summary>
    ''' Same as BeforeShowKostenVanaf, except that an empty editor starts at the departure date.
    ''' </summary>
    Private Sub BeforeShowKostenTotEnMet(sender As Object, e As EventArgs)
        Dim datum As DateEdit = CType(sender, DateEdit)

        If datum.EditValue Is Nothing Then
            datum.EditValue = Controller.Reservering.Vertrekdatum
        End If

        Dim picker As New DateRange(Controller.Reservering.Aankomstdatum, Controller.Reservering.Vertrekdatum)

        If picker.Contains(CDate(datum.EditValue)) Then
            datum.Properties.MinValue = Controller.Reservering.Aankomstdatum
            datum.Properties.MaxValue = Controller.Reservering.Vertrekdatum
        End If
    End Sub

    ''' <summary>
    ''' Runs on every data source change. It rebuilds the columns, drops the pricing and date
    ''' fields, then makes every remaining column read-only and uneditable.
    ''' </summary>
    Private Sub GridViewInformational_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewInformational.DataSourceChanged
        RegisterColumns(GridViewInformational)
        GridViewInformational.Columns.Remove(GridViewInformational.Columns.ColumnByFieldName("ToegepasteActies"))
        GridViewInformational.Columns.Remove(GridViewInformational.Columns.ColumnByFieldName("RegelSoort"))
        GridViewInformational.Columns.Remove(GridViewInformational.Columns.ColumnByFieldName("Datum"))
        GridViewInformational.Columns.Remove(GridViewInformational.Columns.ColumnByFieldName("ToegepasteRateplan"))
        GridViewInformational.Columns.Remove(GridViewInformational.Columns.ColumnByFieldName("KostenVanaf"))
        GridViewInformational.Columns.Remove(GridViewInformational.Columns.ColumnByFieldName("KostenTotEnMet"))
        GridViewInformational.Columns.Remove(GridViewInformational.Columns.ColumnByFieldName("Korting"))
        GridViewInformational.Columns.Remove(GridViewInformational.Columns.ColumnByFieldName("Btw"))
        GridViewInformational.Columns.Remove(GridViewInformational.Columns.ColumnByFieldName("PrijsExclusief"))

        For Each column As GridColumn In GridViewInformational.Columns
            column.OptionsColumn.AllowEdit = False
            column.OptionsColumn.ReadOnly = True
        Next
    End Sub
End Class
