' Drives the reservation-line grids (the main view and the sub-line view share the same handlers):
' custom cell and row-indicator painting, per-column editor setup, and filtering of the code
' lookup when its popup opens. CustomDrawCell formats VAT, greys out lines hidden on print, hides
' detail expand buttons for rows without sub-lines and resolves rateplan names. ShownEditor
' prepares the active editor and, for the code column, wires ComboPopup, which fills _blockedIds
' and sets the lookup's filter. ShowChooseRateplanIfNeeded walks the reservation lines and applies
' chosen rateplans or arrangements through Controller. Option Compare Text makes string
' comparisons such as FieldName checks case-insensitive.
Option Compare Text

Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Partial Public Class usrReserveringEditor
    Inherits XtraUserControl

    ''' <summary>
    ''' Runs for every visible cell of both grids. For the Btw column the text becomes the line's
    ''' VAT formatted with "n" plus a percent sign, so 21 shows as "21.00%" under a culture that
    ''' uses a decimal point.
    ''' </summary>
    Private Sub GridViewReserveringRegels_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridViewReserveringRegels.CustomDrawCell, GridViewSubregels.CustomDrawCell
        ' Negative handles are not data rows, so GetRow would not yield a ReserveringRegel for the
        ' casts below.
        If e.RowHandle < 0 Then
            Return
        End If

        Dim view As GridView = TryCast(sender, GridView)
        If e.Column.FieldName = "Btw" AndAlso e.RowHandle > 0 Then
            e.DisplayText = CType(view.GetRow(e.RowHandle), ReserveringRegel).Btw.ToString("n") & "%"
        End If

        ' The expand button sits in the first visible column. It is only reconsidered when the
        ' view does not force the button to stay enabled.
        If e.Column.VisibleIndex = 0 AndAlso view.OptionsDetail.SmartDetailExpandButtonMode <> DetailExpandButtonMode.AlwaysEnabled Then
            If view.OptionsDetail.SmartDetailExpandButtonMode = DetailExpandButtonMode.CheckAllDetails Then
                Dim state As Boolean = True

                ' The button is kept only if some relation named "SubRegels" has rows. Non-empty
                ' relations with other names do not count. Emptying CellButtonRect removes the
                ' button from the cell.
                For i = 0 To view.GetRelationCount(e.RowHandle) - 1
                    If view.IsMasterRowEmptyEx(e.RowHandle, i) = False Then
                        If view.GetRelationName(e.RowHandle, i) = "SubRegels" Then
                            state = False
                            Exit For
                        End If
                    End If
                Next

                If state Then
                    TryCast(e.Cell, GridCellInfo).CellButtonRect = Rectangle.Empty
                End If
            End If
        End If

        ' Lines hidden on print are drawn silver on gray and leave early, so the rateplan name
        ' lookup below is skipped for them.
        If CType(view.GetRow(e.RowHandle), ReserveringRegel).HideOnPrint Then
            e.Appearance.BackColor = Color.Silver
            e.Appearance.ForeColor = Color.Gray
            Return
        End If

        If e.Column.FieldName = "ToegepasteRateplan" Then
            If CType(view.GetRow(e.RowHandle), ReserveringRegel) Is Nothing Then
                Return
            End If

            If CType(view.GetRow(e.RowHandle), ReserveringRegel).ToegepasteRateplan Is Nothing Then
                Return
            End If

            ' Any failure while looking up the stored rateplan ID, such as the rateplan no longer
            ' resolving, shows the placeholder text instead of the raw ID.
            Try
                e.DisplayText = RateplanLijstController.InstanceGet().GetById(CType(view.GetRow(e.RowHandle), ReserveringRegel).ToegepasteRateplan.Value, Nothing).Naam
            Catch ex As Exception
                e.DisplayText = "* Verwijderd rateplan *"
            End Try
        End If
    End Sub

    ''' <summary>
    ''' For locked lines the default indicator is drawn first, and then a 16-pixel lock image,
    ''' scaled by PixelsToScreen, is drawn at the indicator's top-left corner. Handled stops the
    ''' grid from drawing over it. Exceptions are swallowed so a paint failure does not break the
    ''' grid.
    ''' </summary>
    Private Sub GridViewReserveringRegels_CustomDrawRowIndicator(sender As Object, e As RowIndicatorCustomDrawEventArgs) Handles GridViewReserveringRegels.CustomDrawRowIndicator, GridViewSubregels.CustomDrawRowIndicator
        Try
            If e.RowHandle < 0 Then
                Return
            End If

            Dim row As ReserveringRegel = CType(TryCast(sender, GridView).GetRow(e.RowHandle), ReserveringRegel)
            If row.Lock Then
                e.DefaultDraw()
                e.Handled = True
                Dim x As Integer = e.Bounds.Location.X + 0
                Dim y As Integer = e.Bounds.Location.Y + 0
                e.Cache.DrawImage(_lockImage, New System.Drawing.Rectangle(x, y, DrawingUtils.PixelsToScreen(16), DrawingUtils.PixelsToScreen(16)))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only acts when either the RateplanRequired or the ShowArrangementChooser setting is on.
    ''' canCancel is passed to the dialog. fromAccommodationAddScreen enables the "apply to all
    ''' lines" behaviour.
    ''' </summary>
    Public Sub ShowChooseRateplanIfNeeded(canCancel As Boolean, Optional fromAccommodationAddScreen As Boolean = False)
        If InstellingenBeheerController.InstanceGet().GetObservableObject.RateplanRequired OrElse InstellingenBeheerController.InstanceGet().GetObservableObject.ShowArrangementChooser Then
            Dim newlySelectedRateplan As Rateplan = Nothing
            Dim shallApplyToAllRegels As Boolean? = Nothing
            ' Walks the lines from last index to first. The index r is what
            ' Controller.WijzigRateplan receives to identify the line.
            For r = Controller.Reservering.ReserveringRegel.Count - 1 To 0 Step -1
                Dim regel As ReserveringRegel = Controller.Reservering.ReserveringRegel(r)
                ' Candidates are unlocked article lines that have an accommodation, no applied
                ' rateplan and at least one possible rateplan. A null PossibleRateplans makes the
                ' comparison Nothing, which counts as false.
                If regel.RegelSoort = RegelSoort.Artikel AndAlso Not regel.Lock Then
                    If regel.Accommodatie IsNot Nothing Then
                        If regel.ToegepasteRateplan Is Nothing Then
                            If regel.PossibleRateplans?.Count > 0 Then
                                Dim accommodatie As Accommodatie = AccommodatieLijstController.InstanceGet().GetById(regel.Accommodatie.Value, Nothing)
                                ' Lists arrangements valid for the reservation's dates, party size
                                ' and outstanding costs for this single line, keeping only those
                                ' that include the accommodation.
                                Dim possibleArrangementen = GetValid(Controller.Reservering.Aankomstdatum, Controller.Reservering.Vertrekdatum, {regel}, Controller.Reservering.AantalPersonen, _outstandingCosts.Value).Where(Function(a) a.Arrangement.IsAccommodationIncluded).ToList()
                                ' AndAlso binds tighter than OrElse. The test therefore reads:
                                ' (has rateplans AndAlso RateplanRequired) OrElse
                                ' (ShowArrangementChooser AndAlso at least one arrangement).
                                If regel.PossibleRateplans.Count > 0 AndAlso InstellingenBeheerController.InstanceGet().GetObservableObject.RateplanRequired OrElse InstellingenBeheerController.InstanceGet().GetObservableObject.ShowArrangementChooser AndAlso possibleArrangementen.Count > 0 Then
                                    ' Reuses the previous choice without a dialog when the user
                                    ' agreed to apply it to all lines, or on the add screen when
                                    ' that rateplan cannot be combined.
                                    If newlySelectedRateplan IsNot Nothing AndAlso (
                                        ((shallApplyToAllRegels.GetValueOrDefault(False) OrElse (fromAccommodationAddScreen = True AndAlso newlySelectedRateplan IsNot Nothing AndAlso
                                                                                         newlySelectedRateplan.CanCombine = False)))
                                        ) Then
                                        Controller.WijzigRateplan(r, newlySelectedRateplan.ID)
                                        Continue For
                                    End If
                                    ' The dialog title is the accommodation name, with its code
                                    ' appended when the code is non-null and non-zero. For
                                    ' example, "Chalet" with code 12 gives "Chalet (12)". The
                                    ' price shown includes or excludes VAT according to
                                    ' PrijzenInclusiefBtw.
                                    Using dlg As New frmChooseRateplan(regel.PossibleRateplans, possibleArrangementen, If(If(accommodatie.Code, 0) = 0, accommodatie.Naam, String.Format("{0} ({1})", accommodatie.Naam, accommodatie.Code)), If(InstellingenBeheerController.InstanceGet().GetObservableObject.PrijzenInclusiefBtw, regel.PrijsInclusief, regel.PrijsExclusief), canCancel, InstellingenBeheerController.InstanceGet().GetObservableObject.RateplanRequired, InstellingenBeheerController.InstanceGet().GetObservableObject.ShowArrangementChooser)
                                        dlg.StartPosition = FormStartPosition.CenterParent
                                        dlg.ShowDialog(Me)
                                        If dlg.SelectedRateplan IsNot Nothing Then
                                            Controller.WijzigRateplan(r, dlg.SelectedRateplan.ID)
                                            If fromAccommodationAddScreen = True Then
                                                ' On the add screen, a non-combinable rateplan
                                                ' always applies to all lines. Otherwise the user is
                                                ' asked once, only while shallApplyToAllRegels is
                                                ' still Nothing. Outside the add screen the flag is
                                                ' set to False, so every line gets its own dialog.
                                                If dlg.SelectedRateplan.CanCombine = False OrElse (shallApplyToAllRegels Is Nothing AndAlso
                                                                                           XtraMessageBox.Show(Me, "Rateplan ook toepassen op de andere regels",
                                                                                                            "rateplan toepassen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) =
                                                                                           DialogResult.Yes) Then
                                                    shallApplyToAllRegels = True
                                                Else
                                                    shallApplyToAllRegels = False
                                                End If
                                            Else
                                                shallApplyToAllRegels = False
                                            End If

                                            ' Remembered so that later lines can reuse this choice
                                            ' through the check above.
                                            newlySelectedRateplan = dlg.SelectedRateplan
                                            Continue For
                                        ElseIf dlg.SelectedArrangement.IsEmpty = False Then
                                            Dim accomodatieArrangementen As New List(Of ArrangementAccommodatie)
                                            accomodatieArrangementen.Add(New ArrangementAccommodatie(dlg.SelectedArrangement.Arrangement.ID, accommodatie.ID, regel))
                                            Controller.WijzigArrangement(accomodatieArrangementen)
                                        End If
                                    End Using
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub GridViewReserveringRegels_ShownEditor(sender As Object, e As EventArgs) Handles GridViewReserveringRegels.ShownEditor, GridViewSubregels.ShownEditor
        Dim view As GridView = DirectCast(sender, GridView)

        ' The action combo is enabled only for rows with an accommodation. Its actions come from
        ' the reservation date and the line's cost period, falling back to the reservation's
        ' arrival and departure dates when the line has none.
        If view.FocusedColumn.FieldName = "ToegepasteActies" Then
            Dim comboActie As CheckedComboBoxEdit = CType(view.ActiveEditor, CheckedComboBoxEdit)
            If view.FocusedRowHandle < 0 Then
                comboActie.Enabled = False
                Return
            End If

            Dim reserveringRegel As ReserveringRegel = CType(view.GetRow(view.FocusedRowHandle), ReserveringRegel)
            If reserveringRegel.Accommodatie Is Nothing Then
                comboActie.Enabled = False
            Else
                comboActie.Enabled = True
                comboActie.Properties.DataSource = ActieLijstController.InstanceGet().GetActies(Controller.Reservering.Datum, If(reserveringRegel.KostenVanaf, Controller.Reservering.Aankomstdatum), If(reserveringRegel.KostenTotEnMet, Controller.Reservering.Vertrekdatum), reserveringRegel.Accommodatie.Value)
            End If
        End If

        ' The rateplan lookup offers only the rateplans possible for the focused line, and is
        ' disabled when the line has no accommodation.
        If view.FocusedColumn.FieldName = "ToegepasteRateplan" Then
            If view.FocusedRowHandle >= 0 Then
                Dim cmbRate As LookUpEdit = CType(view.ActiveEditor, LookUpEdit)
                Dim reserveringRegel As ReserveringRegel = CType(view.GetRow(view.FocusedRowHandle), ReserveringRegel)

                If reserveringRegel.Accommodatie Is Nothing Then
                    cmbRate.Enabled = False
                Else
                    cmbRate.Enabled = True
                    cmbRate.Properties.DataSource = reserveringRegel.PossibleRateplans
                End If
            End If
        End If

        ' On the new-item row, a Kosten line is added and the row is committed first, so the
        ' selection lands on a real line.
        If view.FocusedColumn.FieldName = CustomCodeColumn Then
            Dim combo As SearchLookUpEdit = DirectCast(view.ActiveEditor, SearchLookUpEdit)
            If view.FocusedRowHandle = GridControl.NewItemRowHandle Then
                Controller.AddReserveringRegel(RegelSoort.Kosten)
                view.UpdateCurrentRow()
            End If

            ' Handlers are removed before being added because this runs every time the editor is
            ' shown. Without the removal, the subscriptions would pile up and each event would
            ' fire more than once.
            RemoveHandler combo.KeyDown, AddressOf ComboKeyDown

            RemoveHandler combo.Closed, AddressOf PostEditor
            RemoveHandler combo.Popup, AddressOf ComboPopup

            AddHandler combo.KeyDown, AddressOf ComboKeyDown
            AddHandler combo.Closed, AddressOf PostEditor
            AddHandler combo.Popup, AddressOf ComboPopup
        End If

        ' Runs after the column-specific enabling above, so locked, hidden-on-print, subtotal and
        ' total lines end up with a disabled editor whatever the column.
        If view.FocusedRowHandle >= 0 Then
            Dim reserveringRegel As ReserveringRegel = CType(view.GetRow(view.FocusedRowHandle), ReserveringRegel)
            If reserveringRegel.Lock Then
                If view.ActiveEditor IsNot Nothing Then
                    view.ActiveEditor.Enabled = False
                End If
            End If
            If reserveringRegel.HideOnPrint OrElse CInt(view.GetFocusedRowCellValue("RegelSoort")) = RegelSoort.Subtotaal OrElse CInt(view.GetFocusedRowCellValue("RegelSoort")) = RegelSoort.Totaal Then
                If view.ActiveEditor IsNot Nothing Then
                    view.ActiveEditor.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Always reads the focused row of GridViewReserveringRegels. Blocked IDs come from the line's
    ''' cost dates when KostenVanaf is set, otherwise from the reservation's dates, passed end date
    ''' first.
    ''' </summary>
    Private Sub ComboPopup(sender As Object, e As EventArgs)
        Dim combo As SearchLookUpEdit = DirectCast(GridViewReserveringRegels.ActiveEditor, SearchLookUpEdit)
        If GridViewReserveringRegels.GetFocusedRowCellValue("KostenVanaf") IsNot Nothing Then
            _blockedIds = ReserveringLijstController.GetBlockedIds(CDate(GridViewReserveringRegels.GetFocusedRowCellValue("KostenTotEnMet")), CDate(GridViewReserveringRegels.GetFocusedRowCellValue("KostenVanaf")))
        Else
            _blockedIds = ReserveringLijstController.GetBlockedIds(Controller.Reservering.Vertrekdatum, Controller.Reservering.Aankomstdatum)
        End If

        ' Builds a quoted list for the filter's In clause. IDs 3 and 7 become "'3','7'".
        Dim blockedIdsString As String = String.Join("','", _blockedIds)
        blockedIdsString = blockedIdsString.Insert(0, "'")
        blockedIdsString &= "'"
        Select Case CType(CInt(GridViewReserveringRegels.GetFocusedRowCellValue("RegelSoort")), RegelSoort)
            Case RegelSoort.Artikel
                ' The exclusion clause is only added when _blockedIds has more than one entry.
                ' Otherwise every accommodation item is listed.
                If _blockedIds.Count > 1 Then
                    CType(combo.Properties.View, GridView).ActiveFilterString = String.Format("[Soort] = 'Accommodatie' And Not [Id] In ({0})", blockedIdsString)
                Else
                    CType(combo.Properties.View, GridView).ActiveFilterString = "[Soort] = 'Accommodatie'"
                End If

            Case RegelSoort.Kosten
                ' Blocked costs are those dated from the start date up to but excluding the end
                ' date whose Rest is zero or less. For example, dates 1 to 3 cover costs on days 1
                ' and 2.
                Dim blockedKostenIds As New List(Of Integer)
                If GridViewReserveringRegels.GetFocusedRowCellValue("KostenVanaf") IsNot Nothing AndAlso GridViewReserveringRegels.GetFocusedRowCellValue("KostenTotEnMet") IsNot Nothing Then
                    blockedKostenIds = _outstandingCosts.Value.Where(Function(v) v.Date >= CDate(GridViewReserveringRegels.GetFocusedRowCellValue("KostenVanaf")).Date AndAlso v.Date < CDate(GridViewReserveringRegels.GetFocusedRowCellValue("KostenTotEnMet")).Date AndAlso v.Rest <= 0).Select(Function(c) c.CostID).ToList()
                Else
                    blockedKostenIds = _outstandingCosts.Value.Where(Function(v) v.Date >= Controller.Reservering.Aankomstdatum.Date AndAlso v.Date < Controller.Reservering.Vertrekdatum.Date AndAlso v.Rest <= 0).Select(Function(c) c.CostID).ToList()
                End If

                Dim blockedKostenString As String = String.Join("','", blockedKostenIds)
                blockedKostenString = blockedKostenString.Insert(0, "'")
                blockedKostenString &= "'"
                ' Items with code -9999 are always excluded. An empty blocked list yields "''",
                ' which removes no real ID.
                CType(combo.Properties.View, GridView).ActiveFilterString = String.Format("[Soort] = 'Kosten' AND [Code] <> -9999 AND Not [Id] In ({0})", blockedKostenString)

            Case RegelSoort.Object
                ' Uses the same rule as article lines, but on items of kind Object.
                If _blockedIds.Count > 1 Then
                    CType(combo.Properties.View, GridView).ActiveFilterString = String.Format("[Soort] = 'Object' And Not [Id] In ({0})", blockedIdsString)
                Else
                    CType(combo.Properties.View, GridView).ActiveFilterString = "[Soort] = 'Object'"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' A double-click on a traveller row opens EditReizigers, only for users permitted to change
    ''' travellers. Errors while editing are swallowed.
    ''' </summary>
    Private Sub GridView1_RowClick(sender As Object, e As RowClickEventArgs) Handles GridView1.RowClick
        If GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Reizigers.Wijzigen") AndAlso e.Clicks = 2 AndAlso e.RowHandle >= 0 Then
            Try
                If Not TypeOf GridView1.GetRow(e.RowHandle) Is ReserveringReiziger Then
                    Return
                End If

                EditReizigers()
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
