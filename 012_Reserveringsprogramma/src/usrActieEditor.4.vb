' Sets up an editor for an action (Actie) built on three DevExpress grids, checkboxes, combos and
' spin editors, and passes the user's edits to varController through its Wijzig, Add and Remove
' methods. The price and accommodation grids each get an unbound checkbox column. Its state is not
' stored in the grid but worked out per row from the controller's observable action (ActiePrijzen
' or ActieAccommodatie), and ticking a box hands the row to the controller. The control handlers,
' apart from the grid events and the two bulk buttons, skip forwarding while varInViewUpdate is
' True, so values the view writes into its own controls are not sent back as edits. The bulk check
' and uncheck buttons loop over the selected rows and then send one Notify for the whole batch.
' Option Compare Text makes the FieldName matches in the Select Case blocks case-insensitive.
Option Compare Text
Option Strict On
Imports System.ComponentModel
Imports System.Linq
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Utils
Imports DevExpress.XtraEditors.Controls
Imports Garrofen.Data.Enums
Imports DevExpress.Utils

Partial Public Class usrActieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Garrofen.Data.Models.Actie, ViewUpdateArgs)

    ''' <summary>
    ''' Runs each time the price grid gets a new data source. It fixes the order and captions of
    ''' five known Prijs fields and hides every other field. It then adds an unbound Boolean
    ''' checkbox column, which is the only column this method leaves editable.
    ''' </summary>
    Private Sub GridControl3_DataSourceChanged(sender As Object, e As EventArgs) _
        Handles GridControl3.DataSourceChanged

        Dim repo As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit

        Try
            ' BeginUpdate holds back repainting while many column properties change. The Finally
            ' makes sure EndUpdate runs even if a step throws, since Begin and End must stay
            ' paired.
            GridView3.BeginUpdate()

            For Each column As DevExpress.XtraGrid.Columns.GridColumn In GridView3.Columns
                column.OptionsColumn.AllowEdit = False
                column.OptionsColumn.ReadOnly = True

                Select Case column.FieldName
                    Case "Naam"
                        column.VisibleIndex = 0
                        column.Caption = My.Resources.UIStrings.Naam
                    Case "Vanaf"
                        column.VisibleIndex = 1
                        column.Caption = My.Resources.UIStrings.MaxPers
                    Case "Tot"
                        column.VisibleIndex = 2
                        column.Caption = My.Resources.UIStrings.MinPers
                    Case "AantalNachten"
                        column.VisibleIndex = 3
                        column.Caption = My.Resources.UIStrings.Huisdieren
                    Case "MinimumAantalNachten"
                        column.VisibleIndex = 4
                        column.Caption = My.Resources.UIStrings.Online
                    ' Any column not named above is hidden and also removed from the customization
                    ' form, so the user cannot bring it back through the column chooser.
                    Case Else
                        column.Visible = False
                        column.OptionsColumn.ShowInCustomizationForm = False
                End Select
            Next

            'Checkbox-kolom toevoegen
            repo =
                TryCast(
                    GridControl3.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
            ' The new column has no backing field in Prijs. With UnboundType Boolean, the grid
            ' asks GridView3_CustomUnboundColumnData for each row's value. FieldName
            ' CheckMarkSelection is the key that both the value handler and the change handler
            ' test for.
            Dim VooralInstellen As DevExpress.XtraGrid.Columns.GridColumn = GridView3.Columns.Add
            VooralInstellen.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
            VooralInstellen.Visible = True
            ' Set after the loop, VisibleIndex 0 puts the checkbox ahead of the Naam column, which
            ' was also given position 0.
            VooralInstellen.VisibleIndex = 0
            VooralInstellen.FieldName = "CheckMarkSelection"
            VooralInstellen.Caption = My.Resources.UIStrings.Toepassen

            VooralInstellen.OptionsColumn.ShowCaption = True

            VooralInstellen.OptionsColumn.AllowEdit = True
            VooralInstellen.OptionsColumn.AllowSize = False
            VooralInstellen.UnboundType = DevExpress.Data.UnboundColumnType.Boolean
            ' The 70 goes through DrawingUtils.PixelsToScreen rather than straight into Width, and
            ' AllowSize False stops the user from resizing the column.
            VooralInstellen.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(70)
            VooralInstellen.ColumnEdit = repo

        Finally
            GridView3.EndUpdate()
            GridView3.BestFitColumns()
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern for the accommodation grid. Ten Accommodatie fields are placed and captioned,
    ''' everything else is hidden, and an unbound checkbox column is added in front.
    ''' </summary>
    Private Sub GridControl1_DataSourceChanged(sender As Object, e As EventArgs) _
        Handles GridControl1.DataSourceChanged

        Dim repo As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit

        Try
            GridView1.BeginUpdate()

            For Each column As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns


                column.OptionsColumn.AllowEdit = False
                column.OptionsColumn.ReadOnly = True


                Select Case column.FieldName

                    Case "ReserveringGroep"
                        column.VisibleIndex = 0
                        column.Caption = My.Resources.UIStrings.Groep

                        ' The group column filters and sorts by its displayed text rather than its
                        ' underlying value, and sorting is switched on explicitly for it.
                        column.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                        column.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText
                        column.OptionsColumn.AllowSort = DefaultBoolean.True

                    Case "Naam"
                        column.VisibleIndex = 2
                        column.Caption = My.Resources.UIStrings.Naam
                    Case "Slaapplaatsen"
                        column.VisibleIndex = 3
                        column.Caption = My.Resources.UIStrings.MaxPers
                    Case "MinAantalPersonen"
                        column.VisibleIndex = 4
                        column.Caption = My.Resources.UIStrings.MinPers
                    Case "HuisdierenToegestaan"
                        column.VisibleIndex = 5
                        column.Caption = My.Resources.UIStrings.Huisdieren
                    Case "OnlineBeschikbaar"
                        column.VisibleIndex = 6
                        column.Caption = My.Resources.UIStrings.Online
                    Case "PrijsPerPersoon"
                        column.VisibleIndex = 7
                        column.Caption = My.Resources.UIStrings.PrijsPP
                    Case "Adres"
                        column.VisibleIndex = 8
                        column.Caption = My.Resources.UIStrings.Adres
                    Case "Postcode"
                        column.VisibleIndex = 9
                        column.Caption = My.Resources.UIStrings.Postcode
                    Case "Plaats"
                        column.VisibleIndex = 10
                        column.Caption = My.Resources.UIStrings.Plaats
                    Case Else
                        column.Visible = False
                        column.OptionsColumn.ShowInCustomizationForm = False
                End Select
            Next

            'Checkbox-kolom toevoegen
            repo =
                TryCast(
                    GridControl1.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)
            Dim VooralInstellen As DevExpress.XtraGrid.Columns.GridColumn = GridView1.Columns.Add
            VooralInstellen.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
            VooralInstellen.Visible = True
            ' As in the price grid, the checkbox takes position 0 and the Groep column, set to 0
            ' in the loop, moves behind it; its values come from
            ' GridView1_CustomUnboundColumnData.
            VooralInstellen.VisibleIndex = 0
            VooralInstellen.FieldName = "CheckMarkSelection"
            VooralInstellen.Caption = My.Resources.UIStrings.Toepassen
            VooralInstellen.OptionsColumn.ShowCaption = True

            VooralInstellen.OptionsColumn.AllowEdit = True
            VooralInstellen.OptionsColumn.AllowSize = False
            VooralInstellen.UnboundType = DevExpress.Data.UnboundColumnType.Boolean
            VooralInstellen.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(70)
            VooralInstellen.ColumnEdit = repo

            GridView1.BestFitColumns()

        Finally
            GridView1.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' e.Value holds the new checkbox state before it is committed. The row's Prijs and that
    ''' Boolean go straight to WijzigPrijs, and what the box then shows is decided by the value
    ''' handler below, which reads the controller's action again.
    ''' </summary>
    Private Sub GridView3_CellValueChanging(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView3.CellValueChanging
        If e.Column.FieldName = "CheckMarkSelection" Then
            Dim gekozenPrijs As Prijs = CType(GridView3.GetRow(e.RowHandle), Prijs)
            Dim Toekennen As Boolean = CBool(e.Value)

            varController.WijzigPrijs(gekozenPrijs, Toekennen)

        End If
    End Sub

    ''' <summary>
    ''' Gives the checkbox its value per row: True when the action's ActiePrijzen holds an entry
    ''' whose PrijsId equals the row's ID, otherwise False. For example, with entries for PrijsId 3
    ''' and 7, a row with ID 7 shows checked and one with ID 5 shows unchecked.
    ''' </summary>
    Private Sub GridView3_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) _
        Handles GridView3.CustomUnboundColumnData

        Dim aux As Prijs

        ' With no observable action yet, the handler leaves e.Value as the grid supplied it.
        If (varController.GetObservableObject() Is Nothing) Then Exit Sub

        aux = CType(e.Row, Prijs)

        If varController.GetObservableObject().ActiePrijzen.Any(Function(ap) ap.PrijsId = aux.ID) Then
            e.Value = True
        Else
            e.Value = False

            Return
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the price grid: the row's Accommodatie and the new Boolean go to
    ''' WijzigAccommodatie.
    ''' </summary>
    Private Sub GridView1_CellValueChanging(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanging

        If e.Column.FieldName = "CheckMarkSelection" Then
            Dim gekozenAccommodatie As Accommodatie = CType(GridView1.GetRow(e.RowHandle), Accommodatie)
            Dim Toekennen As Boolean = CBool(e.Value)

            varController.WijzigAccommodatie(gekozenAccommodatie, Toekennen)
        End If
    End Sub

    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) _
        Handles GridView1.CustomUnboundColumnData

        Dim aux As Accommodatie

        ' The ?. also lets the handler return quietly while varController itself is Nothing, not
        ' only when it holds no action.
        If (varController?.GetObservableObject() Is Nothing) Then Exit Sub

        aux = CType(e.Row, Accommodatie)


        ' Matches on the entry's Accommodatie field against the row's ID, so each accommodation
        ' with at least one entry shows checked.
        If varController.GetObservableObject().ActieAccommodatie.Any(Function(ap) ap.Accommodatie = aux.ID) Then
            e.Value = True
        Else
            e.Value = False
            Return
        End If

    End Sub

    ''' <summary>
    ''' These kind handlers ignore the box's Checked value, so each makes the same controller calls
    ''' whether its box was just checked or cleared. The Optie kind also marks the action optional,
    ''' while Altijd and Staffel below clear that mark.
    ''' </summary>
    Private Sub chkOptioneel_CheckedChanged(sender As Object, e As EventArgs) Handles chkOptioneel.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigSoort(Soort.Optie)
            varController.WijzigOptioneel(True)
        End If
    End Sub

    ''' <summary>
    ''' Altijd also calls WijzigAltijd(True) before it switches the kind and clears the optional
    ''' mark.
    ''' </summary>
    Private Sub chkAltijd_CheckedChanged(sender As Object, e As EventArgs) Handles chkAltijd.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigAltijd(True)
            varController.WijzigSoort(Soort.Altijd)
            varController.WijzigOptioneel(False)
        End If
    End Sub

    Private Sub chkStaffel_CheckedChanged(sender As Object, e As EventArgs) Handles chkStaffel.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigSoort(Soort.Staffel)
            varController.WijzigOptioneel(False)
        End If
    End Sub

    ''' <summary>
    ''' The combo's item order must match: index 0 is Totaal, 1 is PerDag and 2 is PerPersoon. Any
    ''' other index, such as -1 when the selection is cleared, leaves the value kind as it was, yet
    ''' the optional mark is still cleared.
    ''' </summary>
    Private Sub cmbBijLeeftijd_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBijLeeftijd.SelectedIndexChanged
        If varInViewUpdate = False Then
            Select Case cmbBijLeeftijd.SelectedIndex
                Case 0 : varController.WijzigWaardeSoort(WaardeSoort.Totaal)
                Case 1 : varController.WijzigWaardeSoort(WaardeSoort.PerDag)
                Case 2 : varController.WijzigWaardeSoort(WaardeSoort.PerPersoon)
            End Select
            varController.WijzigOptioneel(False)
        End If
    End Sub

    ''' <summary>
    ''' Only switches the kind to Leeftijd and, unlike the other kind boxes, leaves the optional
    ''' mark as it is.
    ''' </summary>
    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkLeeftijd.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigSoort(Soort.Leeftijd)
        End If
    End Sub

    ''' <summary>
    ''' A cleared editor gives Nothing, which is passed on as Nothing rather than 0. Otherwise CInt
    ''' converts the value, rounding halves to even, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private Sub DateEdit1_EditValueChanged_1(sender As Object, e As EventArgs) Handles txtMinAantalNachten.EditValueChanged
        If varInViewUpdate = False Then
            If txtMinAantalNachten.EditValue Is Nothing Then
                varController.WijzigMinAantalNachten(Nothing)
            Else
                varController.WijzigMinAantalNachten(CInt(txtMinAantalNachten.EditValue))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same Nothing-or-integer pattern, for the maximum number of nights.
    ''' </summary>
    Private Sub SpinEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxAantalNachten.EditValueChanged
        If varInViewUpdate = False Then
            If txtMaxAantalNachten.EditValue Is Nothing Then
                varController.WijzigMaxAantalNachten(Nothing)
            Else
                varController.WijzigMaxAantalNachten(CInt(txtMaxAantalNachten.EditValue))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same Nothing-or-integer pattern, for the minimum number of days before arrival.
    ''' </summary>
    Private Sub txtMinDagenVoorAankomst_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinDagenVoorAankomst.EditValueChanged
        If varInViewUpdate = False Then
            If txtMinDagenVoorAankomst.EditValue Is Nothing Then
                varController.WijzigMinDagenVoorAankomst(Nothing)
            Else
                varController.WijzigMinDagenVoorAankomst(CInt(txtMinDagenVoorAankomst.EditValue))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same Nothing-or-integer pattern, for the number of days before arrival.
    ''' </summary>
    Private Sub SpinEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles txtDagenVoorAankomst.EditValueChanged
        If varInViewUpdate = False Then
            If txtDagenVoorAankomst.EditValue Is Nothing Then
                varController.WijzigDagenVoorAankomst(Nothing)
            Else
                varController.WijzigDagenVoorAankomst(CInt(txtDagenVoorAankomst.EditValue))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Index 0 means no discount. Every other index, including -1 for an empty selection, sends
    ''' True, so choosing index 1 marks the action as a discount.
    ''' </summary>
    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        If varInViewUpdate = False Then
            If ComboBoxEdit1.SelectedIndex = 0 Then
                varController.WijzigIsKorting(False)
            Else
                varController.WijzigIsKorting(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the four scale editors and adds one scale row through the controller. The two combo
    ''' indexes are cast straight to ActieStaffelSoort and StaffelKortingSoort, so each combo's item
    ''' order must follow its enum's values: index 2 becomes the member whose value is 2. An empty
    ''' numeric editor becomes 0 through CInt or CDec.
    ''' </summary>
    Private Sub btnToevoegen_Click(sender As Object, e As EventArgs) Handles btnToevoegen.Click


        If varInViewUpdate = False Then
            varController.AddStaffelKorting(CInt(txtStaffelAantal.EditValue), CType(cmbStaffelSoort.SelectedIndex, ActieStaffelSoort), CDec(txtStaffelKortingAantal.EditValue), CType(cmbStaffelKortingSoort.SelectedIndex, StaffelKortingSoort))
        End If

    End Sub

    ''' <summary>
    ''' Unlike the kind boxes, this passes the box's current Checked state.
    ''' </summary>
    Private Sub CheckEdit1_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkKortingCumulatief.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigCumulatief(chkKortingCumulatief.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Sets up the scale grid on each new data source. Four fields are shown in a fixed order, all
    ''' read-only, and everything else is hidden. An ascending sort on Aantal lists the rows from
    ''' low to high.
    ''' </summary>
    Private Sub GridControlStaffel_DataSourceChanged(sender As Object, e As EventArgs) Handles GridControlStaffel.DataSourceChanged

        For Each column As DevExpress.XtraGrid.Columns.GridColumn In GridViewStaffel.Columns

            Select Case column.FieldName

                Case "Aantal"
                    column.VisibleIndex = 0
                    column.OptionsColumn.ReadOnly = True
                    column.OptionsColumn.AllowEdit = False
                    GridViewStaffel.SortInfo.Add(column, DevExpress.Data.ColumnSortOrder.Ascending)
                Case "ActieStaffelSoort"
                    column.VisibleIndex = 1
                    column.OptionsColumn.ReadOnly = True
                    column.OptionsColumn.AllowEdit = False
                Case "AantalKorting"
                    column.VisibleIndex = 2
                    column.OptionsColumn.ReadOnly = True
                    column.OptionsColumn.AllowEdit = False
                Case "KortingSoort"
                    column.VisibleIndex = 3
                    column.OptionsColumn.ReadOnly = True
                    column.OptionsColumn.AllowEdit = False
                Case Else
                    column.Visible = False
            End Select
        Next

        GridViewStaffel.BestFitColumns()
    End Sub


    ''' <summary>
    ''' Replaces the stored enum values with readable text. The scale kind shows its enum name. For
    ''' the discount kind, Percentage and Bedrag show their enum names, the two Korting kinds show
    ''' resource strings, and the per-person and per-day kinds show fixed Dutch labels. A value
    ''' outside these cases keeps the grid's default text.
    ''' </summary>
    Private Sub GridViewStaffel_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridViewStaffel.CustomColumnDisplayText

        Select Case e.Column.FieldName
            Case "ActieStaffelSoort"
                Dim sn As ActieStaffelSoort = CType(e.Value, ActieStaffelSoort)
                e.DisplayText = sn.ToString
            Case "KortingSoort"
                Dim kortingSoort As StaffelKortingSoort = CType(e.Value, StaffelKortingSoort)
                Select Case kortingSoort
                    Case StaffelKortingSoort.Percentage
                        e.DisplayText = kortingSoort.ToString
                    Case StaffelKortingSoort.Bedrag
                        e.DisplayText = kortingSoort.ToString
                    Case StaffelKortingSoort.ProcentKorting
                        e.DisplayText = My.Resources.UIStrings.Procent
                    Case StaffelKortingSoort.BedragKorting
                        e.DisplayText = My.Resources.UIStrings.Euro
                    Case StaffelKortingSoort.PerPersoon
                        e.DisplayText = "Bedrag per persoon"
                    Case StaffelKortingSoort.PerDag
                        e.DisplayText = "Bedrag per dag"
                    Case StaffelKortingSoort.PerPersoonPerDag
                        e.DisplayText = "Bedrag per persoon per dag"
                    Case StaffelKortingSoort.PercentageKortingPerDag
                        e.DisplayText = "Percentage per dag"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the whole set of arrival days from all checked items on every check event and sends
    ''' it as one DagenVanDeWeek value. Each item's Value is OR-ed in as a flag, so items holding 1
    ''' and 4 give 5. myDagen starts at the enum's default of zero, so with nothing checked the
    ''' controller receives zero.
    ''' </summary>
    Private Sub chkAankomstdagen_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles chkAankomstdagen.ItemCheck
        If varInViewUpdate = False Then

            Dim myDagen As DagenVanDeWeek

            For Each clb As CheckedListBoxItem In chkAankomstdagen.CheckedItems
                myDagen = myDagen Or CType(clb.Value, DagenVanDeWeek)
            Next
            varController.WijzigAankomstDagen(myDagen)
        End If
    End Sub

    ''' <summary>
    ''' Handles RowDeleting despite its name. Negative handles, which DevExpress uses for group and
    ''' other special rows, are ignored. For a data row, the controller removes the scale entry at
    ''' that handle and the grid's own delete is cancelled, so the list changes only through the
    ''' controller.
    ''' </summary>
    Private Sub GridViewStaffel_RowDeleted(sender As Object, e As DevExpress.Data.RowDeletingEventArgs) Handles GridViewStaffel.RowDeleting
        If varInViewUpdate = False Then
            If e.RowHandle >= 0 Then
                varController.RemoveStaffelKorting(e.RowHandle)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes each selected handle's Accommodatie to WijzigAccommodatie with True. After the loop
    ''' it sends one Notify for the controller's Actie. This button does not check varInViewUpdate.
    ''' </summary>
    Private Sub btnAanvinken_Click(sender As Object, e As EventArgs) Handles btnAanvinken.Click
        Dim Selectie() As Integer = GridView1.GetSelectedRows()
        Dim geselecteerdeAccommodatie As Accommodatie

        For Each rowHandle As Integer In Selectie
            geselecteerdeAccommodatie = CType(GridView1.GetRow(rowHandle), Accommodatie)

            varController.WijzigAccommodatie(geselecteerdeAccommodatie, True)
        Next

        varController.Notify(varController.Actie, New ViewUpdateArgs(True, CrudActie.None, "Aanvinken()", Nothing))

    End Sub

    ''' <summary>
    ''' Mirror of the check button: it passes False for each selected accommodation, then sends the
    ''' same single Notify.
    ''' </summary>
    Private Sub btnUitvinken_Click(sender As Object, e As EventArgs) Handles btnUitvinken.Click
        Dim Selectie() As Integer = GridView1.GetSelectedRows()
        Dim geselecteerdeAccommodatie As Accommodatie

        For Each rowHandle As Integer In Selectie
            geselecteerdeAccommodatie = CType(GridView1.GetRow(rowHandle), Accommodatie)

            varController.WijzigAccommodatie(geselecteerdeAccommodatie, False)
        Next

        varController.Notify(varController.Actie, New ViewUpdateArgs(True, CrudActie.None, "Aanvinken()", Nothing))
    End Sub

    ''' <summary>
    ''' This handler and the four check handlers that follow pass the control's current Checked
    ''' state straight to the matching controller setter, behind the same varInViewUpdate guard.
    ''' </summary>
    Private Sub ChkMagCombineren_CheckedChanged(sender As Object, e As EventArgs) Handles chkMagCombineren.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigMagCombineren(Me.chkMagCombineren.Checked)
        End If
    End Sub

    Private Sub chkAankomstdagen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkAankomstdagen.SelectedIndexChanged

    End Sub


    Private Sub chkMeenemenInberekening_CheckedChanged(sender As Object, e As EventArgs) Handles chkMeenemenInberekening.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigMeenemenInberekening(Me.chkMeenemenInberekening.Checked)
        End If
    End Sub

    Private Sub CheckEdit1_CheckedChanged_2(sender As Object, e As EventArgs) Handles chkAlleenBinnenVerblijfsperiode.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigAlleenBinnenVerblijfsperiode(Me.chkAlleenBinnenVerblijfsperiode.Checked)
        End If
    End Sub

    Private Sub CheckEdit1_CheckedChanged_3(sender As Object, e As EventArgs) Handles chkSendToAirbnb.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigSendToAirbnb(Me.chkSendToAirbnb.Checked)
        End If
    End Sub

    Private Sub CheckEdit2_CheckedChanged(sender As Object, e As EventArgs) Handles chkSendToBooking.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigSendToBooking(Me.chkSendToBooking.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Sends the Text property rather than EditValue, so this value goes as a string, without the
    ''' Nothing branch the numeric editors use.
    ''' </summary>
    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtBookingPromotionId.EditValueChanged
        If varInViewUpdate = False Then
            varController.WijzigBookingPromotionId(Me.txtBookingPromotionId.Text)
        End If
    End Sub

    Private Sub chkEigenWebsite_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

End Class
