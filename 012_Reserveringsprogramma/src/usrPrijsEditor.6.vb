' Event handlers of the price editor control, turning user edits into calls on varController. The
' numeric minimum/maximum-night editors and the two check boxes pass their new values on only
' while varInViewUpdate is not set. The accommodations grid is tied to the enabled state of the
' daily price editors and to the chosen price type. The period grid and the Gantt year viewer
' share one BindingList(Of PrijsPeriode), and each change through the viewer is written back to
' varController.Prijs and announced through varController.Notify. Option Compare Text makes the
' FieldName tests below case-insensitive.
Option Compare Text
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Base
Imports Garrofen.Utils
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors

Partial Public Class usrPrijsEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Prijs, ViewUpdateArgs)

    Private Sub txtMinWo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinWo.EditValueChanged
        ' When varInViewUpdate is set, the new value is not passed to varController, so values
        ' written into these editors during a view update are not sent back as edits; every other
        ' EditValueChanged and CheckedChanged handler in this class uses the same guard.
        If Not varInViewUpdate Then
            varController.WijzigMinAantalNachtenWo(txtMinWo.Value)
        End If
    End Sub

    Private Sub txtMinDo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinDo.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMinAantalNachtenDo(txtMinDo.Value)
        End If
    End Sub

    Private Sub txtMinVr_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinVr.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMinAantalNachtenVr(txtMinVr.Value)
        End If
    End Sub

    Private Sub txtMinZa_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinZa.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMinAantalNachtenZa(txtMinZa.Value)
        End If
    End Sub

    Private Sub txtMinZo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinZo.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMinAantalNachtenZo(txtMinZo.Value)
        End If
    End Sub

    Private Sub GridViewAccommodaties_ShowingEditor(sender As Object, e As CancelEventArgs) Handles GridViewAccommodaties.ShowingEditor
        ' Blocks in-cell editing of a day column while the matching daily price editor is
        ' disabled. For example, with txtPrijsZa disabled, clicking a "Za." cell opens no editor.
        ' Columns with other field names are not touched here.
        Select Case GridViewAccommodaties.FocusedColumn.FieldName
            Case "Ma."
                e.Cancel = Not txtPrijsMa.Enabled
            Case "Di."
                e.Cancel = Not txtPrijsDi.Enabled
            Case "Wo."
                e.Cancel = Not txtPrijsWo.Enabled
            Case "Do."
                e.Cancel = Not txtPrijsDo.Enabled
            Case "Vr."
                e.Cancel = Not txtPrijsVr.Enabled
            Case "Za."
                e.Cancel = Not txtPrijsZa.Enabled
            Case "Zo."
                e.Cancel = Not txtPrijsZo.Enabled
        End Select
    End Sub

    Private Sub GridViewPrijzen_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewPrijzen.DataSourceChanged
        ' Each time the period grid gets a new data source, its columns are rebuilt, so only Vanaf
        ' and Tot are kept visible, each with a date editor, and every other column is hidden.
        For Each Column As GridColumn In GridViewPrijzen.Columns
            Select Case Column.FieldName
                Case "Vanaf"
                    Column.ColumnEdit = UIHelper.GetDateEdit()
                Case "Tot"
                    Column.ColumnEdit = UIHelper.GetDateEdit()
                Case Else
                    Column.Visible = False
            End Select
        Next
    End Sub

    Private Sub GridViewPrijzen_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridViewPrijzen.CellValueChanged
        Try
            ' Keeps Tot after Vanaf. For example, if Vanaf is set to 10 March while Tot is 5
            ' March, Tot becomes 11 March. An equal Tot is left as it is, because the test is
            ' strict. Setting Tot raises this event again, but that field is not Vanaf, so there
            ' is no loop. Any conversion error ends the handler and leaves the row unchanged.
            If e.Column.FieldName = "Vanaf" Then
                If CDate(GridViewPrijzen.GetRowCellValue(e.RowHandle, "Tot")) < CDate(e.Value) Then
                    GridViewPrijzen.SetRowCellValue(e.RowHandle, "Tot", CDate(e.Value).AddDays(1))
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        ' The accommodations grid is refreshed after the controller changes the price type, so the
        ' cells show the new values.
        varController.ChangePriceType(ComboBoxEdit1.SelectedIndex)
        GridViewAccommodaties.RefreshData()
        ' Index 1 hides the standard-use correction controls and buttons and shows the
        ' CheckMarkSelection column, narrowing Naam from 363 to 293 pixels. Any other index does
        ' the reverse.
        If ComboBoxEdit1.SelectedIndex <> 1 Then
            lblCorrectieStandaardgebruik.Visible = True
            txtCorrectieStandaardGebruikt.Visible = True
            btnPrijzenOvernemenStandaardGebruik.Visible = True
            btnPrijzenInstellen.Visible = True
            GridViewAccommodaties.Columns("CheckMarkSelection").Visible = False
            Me.GridViewAccommodaties.Columns("Naam").Width = DrawingUtils.PixelsToScreen(363)
        Else
            lblCorrectieStandaardgebruik.Visible = False
            txtCorrectieStandaardGebruikt.Visible = False
            btnPrijzenOvernemenStandaardGebruik.Visible = False
            btnPrijzenInstellen.Visible = False
            GridViewAccommodaties.Columns("CheckMarkSelection").Visible = True
            Me.GridViewAccommodaties.Columns("Naam").Width = DrawingUtils.PixelsToScreen(293)
        End If
    End Sub

    Private Sub btnPrijzenOvernemenStandaardGebruik_Click(sender As Object, e As EventArgs) Handles btnPrijzenOvernemenStandaardGebruik.Click
        ' The correction value and the currently visible accommodations go to the controller, and
        ' the grid is refreshed so it shows the prices the controller changed.
        varController.PrijzenOvernemenStandaardGebruik(txtCorrectieStandaardGebruikt.EditValue, VisibleAccommodations)
        GridViewAccommodaties.RefreshData()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles btnPrijzenInstellen.Click
        varController.PrijzenInstellen(txtCorrectieStandaardGebruikt.EditValue, VisibleAccommodations)
        GridViewAccommodaties.RefreshData()
    End Sub

    Private Sub txtMaxMa_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxMa.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMaxAantalNachtenMa(txtMaxMa.Value)
        End If
    End Sub

    Private Sub txtMaxDi_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxDi.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMaxAantalNachtenDi(txtMaxDi.Value)
        End If
    End Sub

    Private Sub txtMaxWo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxWo.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMaxAantalNachtenWo(txtMaxWo.Value)
        End If
    End Sub

    Private Sub txtMaxDo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxDo.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMaxAantalNachtenDo(txtMaxDo.Value)
        End If
    End Sub

    Private Sub txtMaxVr_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxVr.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMaxAantalNachtenVr(txtMaxVr.Value)
        End If
    End Sub

    Private Sub txtMaxZa_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxZa.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMaxAantalNachtenZa(txtMaxZa.Value)
        End If
    End Sub

    Private Sub txtMaxZo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxZo.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMaxAantalNachtenZo(txtMaxZo.Value)
        End If
    End Sub

    Private Sub GanttViewerPerJaar1_DateRangeDeleted(sender As Object, e As DateRangeEventArgs) Handles GanttViewerPerJaar1.DateRangeDeleted
        ' The deleted range's Tag must be the PrijsPeriode it was drawn from, and the grid's
        ' DataSource must be a BindingList(Of PrijsPeriode), or the cast throws. The changed list
        ' is assigned back to the Prijs, and observers are notified so every view stays in step.
        CType(gridControlPrijzen.DataSource, BindingList(Of PrijsPeriode)).Remove(CType(e.Range.Tag, PrijsPeriode))
        varController.Prijs.PrijsPeriode = gridControlPrijzen.DataSource
        varController.Notify(varController.Prijs, New ViewUpdateArgs(True, CrudActie.None, "", ""))

    End Sub

    Private Sub GanttViewerPerJaar1_BeforeDateRangeAdded(sender As Object, e As DateRangeEventArgs) Handles GanttViewerPerJaar1.BeforeDateRangeAdded
        ' A new period is created from the range's start and end dates, added to the list shared
        ' with the period grid, and then stored and announced the same way as a deletion.
        CType(gridControlPrijzen.DataSource, BindingList(Of PrijsPeriode)).Add(New PrijsPeriode With {.Vanaf = e.Range.StartDate, .Tot = e.Range.EndDate})
        varController.Prijs.PrijsPeriode = gridControlPrijzen.DataSource
        varController.Notify(varController.Prijs, New ViewUpdateArgs(True, CrudActie.None, "", ""))
    End Sub

    Private Sub SimpleButton1_Click_1(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Steps the viewer back one year. It is redrawn and the year label is updated to match.
        ' The next-year button below mirrors this.
        GanttViewerPerJaar1.Year -= 1
        GanttViewerPerJaar1.Refresh()
        lblJaar.Text = GanttViewerPerJaar1.Year.ToString()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        GanttViewerPerJaar1.Year += 1
        GanttViewerPerJaar1.Refresh()
        lblJaar.Text = GanttViewerPerJaar1.Year.ToString()
    End Sub

    Private Sub CheckEdit1_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkNoDiscounts.CheckedChanged
        If Not varInViewUpdate Then
            varController.WijzigNoDiscounts(chkNoDiscounts.Checked)
        End If
    End Sub

    Private Sub chkUseDepartureDays_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseDepartureDays.CheckedChanged
        If Not varInViewUpdate Then
            varController.WijzigUseDepartureDays(chkUseDepartureDays.Checked)
        End If
    End Sub
End Class
