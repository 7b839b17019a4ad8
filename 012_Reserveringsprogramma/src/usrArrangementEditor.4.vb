' Handles the events of the arrangement editor, which has four areas: grid formatting, field
' edits, images, and the price scheduler. Each time a grid gets a new data source, its columns are
' rebuilt: bound columns become read-only, and editable unbound check, price and discount columns
' are added. Field edits go to varController, except while varInViewUpdate is set. Image edits are
' stored as JPEG bytes on the focused ArrangementAfbeelding. Price records in the scheduler are
' switched on or off from a context menu or edited in a dialog, and each of these saves through
' varController.BoekingTabelAanpassen and then calls FillPrijzen. Option Compare Text makes the
' string comparisons and Select Case branches on FieldName ignore letter case.
Option Compare Text

Imports System.IO

Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.DxControls
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils

Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Localization
Imports DevExpress.XtraScheduler.Native
Imports DevExpress.XtraScheduler.UI

Partial Public Class usrArrangementEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Arrangement, ViewUpdateArgs)

    ''' <summary>
    ''' Supplies the text for the group column, which the grid cannot label by itself. The Contains
    ''' auto filter set up in GridViewAccommodaties_DataSourceChanged also filters on this text,
    ''' because that column uses ColumnFilterMode.DisplayText.
    ''' </summary>
    Private Sub GridViewAccommodaties_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewAccommodaties.CustomColumnDisplayText
        'Deze functie wordt gebruikt om de waarde te tonen. normaal zou dit al gaan, maar bij de nodes kunnen ze geen correct label krijgen.
        'daarom dit stukje code, waar hier de naam van de reserveringgroep wordt af gelezen
        If e.Column.FieldName = "ReserveringGroep" Then
            ' CType throws InvalidCastException if the cell holds anything other than a
            ' ReserveringGroep or Nothing.
            Dim Value As ReserveringGroep = CType(e.Value, ReserveringGroep)
            If Value Is Nothing Then
                e.DisplayText = ""
                Exit Sub
            End If
            ' The name is read from the Accommodatie at ListSourceRowIndex, not from e.Value, so
            ' the DataSource must be a List(Of Accommodatie) or this cast throws.
            Dim Group As ReserveringGroep = CType(GridControlAccommodaties.DataSource, List(Of Accommodatie))(e.ListSourceRowIndex).ReserveringGroep
            If Group IsNot Nothing Then
                e.DisplayText = Group.Naam
            Else
                e.DisplayText = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Formatter functie om bij het instellen van de DataSource van de extra kosten te zorgen dat de kolomen in het Grid netjes worden weergegeven
    ''' </summary>
    Private Sub GridViewExtraKosten_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewExtraKosten.DataSourceChanged
        ' Pairing BeginUpdate with EndUpdate in Finally stops a redraw for each column change, and
        ' EndUpdate still runs if a column lookup below throws.
        GridViewExtraKosten.BeginUpdate()
        Try
            ' Every bound column is made read-only and groupable, and only the Code, Omschrijving
            ' and PrijsInclusiefBtw fields stay visible. The only editable columns are the unbound
            ' ones added after the loop.
            For Each Column As GridColumn In GridViewExtraKosten.Columns
                Column.OptionsColumn.AllowEdit = False
                Column.OptionsColumn.ReadOnly = True
                Column.OptionsColumn.AllowGroup = DefaultBoolean.True

                Select Case Column.FieldName
                    Case "Code"
                        Column.Visible = True
                        Column.Caption = My.Resources.UIStrings.Code

                    Case "Omschrijving"
                        Column.Visible = True
                        Column.Caption = My.Resources.UIStrings.Omschrijving

                    Case "PrijsInclusiefBtw"
                        Column.Caption = "Van"
                        Column.Visible = True
                        ' This resource caption is assigned last, so it is the one the column
                        ' shows, next to the editable Price column captioned Voor.
                        Column.Caption = My.Resources.UIStrings.Van

                    Case Else
                        Column.Visible = False
                End Select
            Next

            ' One check editor is created and shared by both Boolean columns. TryCast gives
            ' Nothing if the repository returns a different item type for "CheckEdit".
            Dim RepositoryCheck As RepositoryItemCheckEdit = TryCast(GridControlExtraKosten.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)

            ' UnboundType makes the grid treat this as an unbound column, so its values are not
            ' read from the row objects.
            Dim newColumn As GridColumn = GridViewExtraKosten.Columns.Add
            newColumn.OptionsColumn.AllowSort = DefaultBoolean.False
            newColumn.Visible = True
            newColumn.FieldName = "CheckMarkSelection"
            newColumn.Caption = My.Resources.UIStrings.Toepassen
            newColumn.OptionsColumn.ShowCaption = True
            newColumn.OptionsColumn.AllowEdit = True
            newColumn.OptionsColumn.AllowSize = False
            newColumn.UnboundType = UnboundColumnType.Boolean
            newColumn.Width = DrawingUtils.PixelsToScreen(70)
            newColumn.ColumnEdit = RepositoryCheck

            ' The "n" argument gives a numeric editor for the Price column. It is added to
            ' RepositoryItems so the grid control holds it along with its other editors.
            Dim RepositoryNumber As RepositoryItemTextEdit = UIHelper.GetNumericCalcEdit("n")

            GridControlExtraKosten.RepositoryItems.Add(RepositoryNumber)
            Dim newColumnNum As GridColumn = GridViewExtraKosten.Columns.Add
            newColumnNum.OptionsColumn.AllowSort = DefaultBoolean.False
            newColumnNum.Visible = True
            newColumnNum.FieldName = "Price"
            newColumnNum.Caption = My.Resources.UIStrings.Voor
            newColumnNum.OptionsColumn.ShowCaption = True
            newColumnNum.OptionsColumn.AllowEdit = True
            newColumnNum.OptionsColumn.AllowSize = False
            newColumnNum.UnboundType = UnboundColumnType.Decimal
            newColumnNum.Width = DrawingUtils.PixelsToScreen(80)
            newColumnNum.ColumnEdit = RepositoryNumber

            Dim IsDiscount As GridColumn = GridViewExtraKosten.Columns.Add
            IsDiscount.OptionsColumn.AllowSort = DefaultBoolean.False
            IsDiscount.Visible = True
            IsDiscount.FieldName = "CheckMarkSelectionIsDiscount"
            IsDiscount.Caption = My.Resources.UIStrings.Kortingspercentage
            IsDiscount.OptionsColumn.ShowCaption = True
            IsDiscount.OptionsColumn.AllowEdit = True
            IsDiscount.OptionsColumn.AllowSize = False
            IsDiscount.UnboundType = UnboundColumnType.Boolean
            IsDiscount.Width = DrawingUtils.PixelsToScreen(70)
            IsDiscount.ColumnEdit = RepositoryCheck

            ' These lookups by FieldName need the bound fields Code, Omschrijving and
            ' PrijsInclusiefBtw to exist. If one is missing, Columns(...) returns Nothing and the
            ' assignment throws a NullReferenceException.
            GridViewExtraKosten.Columns("CheckMarkSelection").VisibleIndex = 0
            GridViewExtraKosten.Columns("Code").VisibleIndex = 1
            GridViewExtraKosten.Columns("Omschrijving").VisibleIndex = 2
            GridViewExtraKosten.Columns("PrijsInclusiefBtw").VisibleIndex = 3
            GridViewExtraKosten.Columns("Price").VisibleIndex = 4
            GridViewExtraKosten.Columns("CheckMarkSelectionIsDiscount").VisibleIndex = 4

            GridViewExtraKosten.BestFitColumns()
        Finally
            GridViewExtraKosten.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same rebuild pattern as the extra-costs grid, with Naam and ReserveringGroep as
    ''' the only visible bound columns and one unbound check column.
    ''' </summary>
    Private Sub GridViewAccommodaties_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewAccommodaties.DataSourceChanged
        GridViewAccommodaties.BeginUpdate()
        Try
            For Each Column As GridColumn In GridViewAccommodaties.Columns
                Column.OptionsColumn.AllowEdit = False
                Column.OptionsColumn.ReadOnly = True
                Column.OptionsColumn.AllowGroup = DefaultBoolean.True

                Select Case Column.FieldName
                    Case "Naam"
                        Column.Visible = True
                        Column.Caption = My.Resources.UIStrings.Naam

                    Case "ReserveringGroep"
                        Column.Visible = True
                        Column.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
                        Column.AppearanceCell.Options.UseTextOptions = True
                        Column.Caption = My.Resources.UIStrings.Groep
                        ' Filtering by display text with Contains means typing part of a group
                        ' name matches rows by their name, not by the group object.
                        Column.FilterMode = ColumnFilterMode.DisplayText
                        Column.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                        ' ColumnGroupInterval.Value, with the sort group field set to the same
                        ' field, groups rows by the group value itself.
                        Column.GroupInterval = ColumnGroupInterval.Value
                        Column.FieldNameSortGroup = "ReserveringGroep"

                    Case Else
                        Column.Visible = False
                End Select
            Next

            ' This grid gets its own check editor from its own control's repository.
            Dim RepoCheck As RepositoryItemCheckEdit = TryCast(GridControlAccommodaties.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)

            Dim newColumn As GridColumn = GridViewAccommodaties.Columns.Add
            newColumn.OptionsColumn.AllowSort = DefaultBoolean.False
            newColumn.Visible = True
            newColumn.VisibleIndex = 0
            newColumn.FieldName = "CheckMarkSelection"
            newColumn.Caption = My.Resources.UIStrings.Toepassen
            newColumn.OptionsColumn.ShowCaption = True
            newColumn.OptionsColumn.AllowEdit = True
            newColumn.OptionsColumn.AllowSize = False
            newColumn.UnboundType = UnboundColumnType.Boolean
            newColumn.Width = DrawingUtils.PixelsToScreen(70)
            newColumn.ColumnEdit = RepoCheck

            GridViewAccommodaties.BestFitColumns()
        Finally
            GridViewAccommodaties.EndUpdate()
        End Try
    End Sub

    Private Sub RepositoryItemPictureEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemPictureEdit1.EditValueChanged
        ' An empty picture means the user cleared the image, and the focused image record is then
        ' removed through the controller.
        Dim value As Image = CType(sender, PictureEdit).Image

        If value Is Nothing Then
            varController.RemoveAfbeelding(CType(LayoutView1.GetRow(LayoutView1.FocusedRowHandle), ArrangementAfbeelding))
        Else
            Dim lImage As Image = value
            Using ms As New MemoryStream()
                ' Every image is re-encoded as JPEG, whatever its source format, before the bytes
                ' are stored on the row object.
                lImage.Save(ms, Imaging.ImageFormat.Jpeg)
                CType(GridControl1.FocusedView.GetRow(LayoutView1.FocusedRowHandle), ArrangementAfbeelding).Afbeelding = ms.ToArray
                ' The new bytes are written back into the colAfbeelding cell so the layout view
                ' shows the changed value.
                LayoutView1.SetRowCellValue(LayoutView1.FocusedRowHandle, colAfbeelding, CType(GridControl1.FocusedView.GetRow(LayoutView1.FocusedRowHandle), ArrangementAfbeelding).Afbeelding)
            End Using
        End If
    End Sub

    Private Sub txtNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtNaam.EditValueChanged
        ' varInViewUpdate is true while code fills the controls. Ignoring changes then keeps
        ' values that were loaded from the model from being sent back to the controller as user
        ' edits.
        If varInViewUpdate Then Exit Sub
        varController.WijzigNaam(txtNaam.Text)
    End Sub
    Private Sub OnlineOmschrijving_EditValueChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' The selected tab's Tag must hold an Integer; this key tells the controller which tab's
        ' online description is being changed.
        Dim value As Integer = CType(tabLandOnline.SelectedTabPage.Tag, Integer)
        varController.WijzigOnlineOmschrijving(value, CType(OnlineOmschrijving.EditValue, String))
    End Sub

    Private Sub CalcEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtKortingHuur.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' CType turns an empty EditValue of Nothing into 0, so clearing the field sets the
        ' discount to zero.
        varController.WijzigKorting(CType(txtKortingHuur.EditValue, Decimal))
    End Sub

    Private Sub txtActieStart_EditValueChanged(sender As Object, e As EventArgs) Handles txtActieStart.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigActieStart(txtActieStart.DateTime)
    End Sub

    Private Sub txtActieEinde_EditValueChanged(sender As Object, e As EventArgs) Handles txtActieEinde.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigActieEinde(txtActieEinde.DateTime)
    End Sub

    Private Sub txtAankomstVanaf_EditValueChanged(sender As Object, e As EventArgs) Handles txtAankomstVanaf.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigAankomstVanaf(txtAankomstVanaf.DateTime)
    End Sub

    Private Sub txtAankomstTotEnMet_EditValueChanged(sender As Object, e As EventArgs) Handles txtAankomstTotEnMet.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigAankomstTotEnMet(txtAankomstTotEnMet.DateTime)
    End Sub

    Private Sub txtMinAantalNachten_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinAantalNachten.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' A Decimal EditValue is rounded to the nearest even whole number by CType, so 2.5 becomes
        ' 2 and 3.5 becomes 4.
        varController.WijzigMinAantalNachten(CType(txtMinAantalNachten.EditValue, Integer))
    End Sub

    Private Sub txtMaxAantalNachten_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxAantalNachten.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigMaxAantalNachten(CType(txtMaxAantalNachten.EditValue, Integer))
    End Sub

    Private Sub cmbPrijstype_EditValueChanged(sender As Object, e As EventArgs) Handles cmbPrijstype.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        ' The combo index is cast straight to PriceType, so the item order must match the enum
        ' values. With no selection, an index of -1 is passed as PriceType -1.
        varController.WijzigPrijsType(CType(cmbPrijstype.SelectedIndex, PriceType))
    End Sub


    Private Sub SchedulerControl2_PopupMenuShowing(sender As Object, e As DevExpress.XtraScheduler.PopupMenuShowingEventArgs) Handles SchedulerControl2.PopupMenuShowing
        ' Items are cleared for every menu, so the default menu shows only the Disabled submenu
        ' and the other scheduler menus come up empty.
        e.Menu.Items.Clear()
        If e.Menu.Id = SchedulerMenuItemId.DefaultMenu Then
            Dim subMenu = New SchedulerPopupMenu
            subMenu.Caption = ResourceStrings.Disabled
            ' Which handler runs decides the value passed on. The Tag only has to be non-Nothing
            ' to pass the check in the handler.
            subMenu.Items.Add(New SchedulerMenuItem(ResourceStrings.Yes, AddressOf SetUitgeschakeld, My.Resources.delete2) With {.Tag = True})
            subMenu.Items.Add(New SchedulerMenuItem(ResourceStrings.No, AddressOf SetIngeschakeld, My.Resources.check2) With {.Tag = False})
            e.Menu.Items.Add(subMenu)
        End If
    End Sub

    Private Sub SetIngeschakeld(sender As Object, e As EventArgs)
        If CType(sender, SchedulerMenuItem).Tag Is Nothing Then Exit Sub
        UitSchakelen(False)
    End Sub

    Private Sub SetUitgeschakeld(sender As Object, e As EventArgs)
        If CType(sender, SchedulerMenuItem).Tag Is Nothing Then Exit Sub
        UitSchakelen(True)
    End Sub

    Private Sub UitSchakelen(uitgeschakeld As Boolean)
        ' Only the first selected appointment is changed, even when several are selected.
        If SchedulerControl2.SelectedAppointments.Count = 0 Then Exit Sub
        Dim apt As Appointment = SchedulerControl2.SelectedAppointments(0)
        Dim boekRecord = CType(SchedulerStorage1.GetObjectRow(apt), Boekingstabel)
        ' Both dates are cut to midnight before saving, so a record running from 14:30 on one day
        ' is saved as starting at 00:00 that day.
        boekRecord.Datum = boekRecord.Datum.Date
        boekRecord.EindDatum = boekRecord.EindDatum.Date
        boekRecord.Uitgeschakeld = uitgeschakeld
        varController.BoekingTabelAanpassen(boekRecord)
        ' The prices are reloaded so the scheduler shows the record's new state.
        FillPrijzen()
    End Sub
    ''' <summary>
    ''' Niet alle prijzen worden getoond, hier doe ik deze filter op zodat alleen de juiste record worden getoond
    ''' </summary>
    Private Sub SchedulerStorage1_FilterResource(sender As Object, e As PersistentObjectCancelEventArgs) Handles SchedulerStorage1.FilterResource
        ' A resource is shown only if it has appointments in a window around the visible start, so
        ' rows with no prices near the visible range are hidden.
        Dim r As DevExpress.XtraScheduler.Resource = TryCast(e.Object, DevExpress.XtraScheduler.Resource)
        If r Is Nothing Then Exit Sub
        ' Before the control has a width, no window can be sized, and the resource's current
        ' visibility is left unchanged.
        If SchedulerControl2.Width = 0 Then Exit Sub
        Dim d1 As Date = SchedulerControl2.ActiveView.GetVisibleIntervals().Start.AddDays(-5)

        ' The window starts five days before the visible start and spans one day for each 40
        ' pixels of width. For a width of 820, 820/40 is 20.5, which CInt rounds to 20, so a
        ' visible start on the 10th gives a window from the 5th to the 25th.
        Dim d2 As Date = d1.AddDays(CInt(SchedulerControl2.Width / 40))
        Dim t = Me.SchedulerStorage1.GetAppointments(d1, d2, False)
        Dim c = t.Where(Function(apt) apt.ResourceId.Equals(r.Id)).ToList
        If c.Count = 0 Then
            r.Visible = False
        Else
            r.Visible = True
        End If
    End Sub

    Private Sub ChkAccommodationIncluded_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccommodationIncluded.CheckedChanged
        If varInViewUpdate Then Exit Sub

        varController.WijzigAccommodationIncluded(chkAccommodationIncluded.Checked)
    End Sub

    Private Sub cmbVerplichtRateplan_EditValueChanged(sender As Object, e As EventArgs) Handles cmbVerplichtRateplan.EditValueChanged
        If varInViewUpdate Then Exit Sub

        ' Any value that is not a Rateplan, including an empty selection, clears the required rate
        ' plan by passing Nothing.
        If TypeOf cmbVerplichtRateplan.EditValue Is Rateplan Then
            varController.WijzigRateplan(CType(cmbVerplichtRateplan.EditValue, Rateplan).ID)
        Else
            varController.WijzigRateplan(Nothing)
        End If
    End Sub

    Private Sub chkShowOnArrangementPage_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowOnArrangementPage.CheckedChanged
        If varInViewUpdate Then Exit Sub

        varController.WijzigShowOnArrangementPage(chkShowOnArrangementPage.Checked)
    End Sub

    Private Sub chkNeedConfirm_CheckedChanged(sender As Object, e As EventArgs) Handles chkNeedConfirm.CheckedChanged
        If varInViewUpdate Then Exit Sub

        varController.WijzigNeedsConfirmationFromGuest(chkNeedConfirm.Checked)
    End Sub

    Private Sub chkShowInBookPage_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowInBookPage.CheckedChanged
        If varInViewUpdate Then Exit Sub

        varController.WijzigShowInBookPage(chkShowInBookPage.Checked)
    End Sub

    Private Async Sub SchedulerControl2_EditAppointmentFormShowing(sender As Object, e As AppointmentFormEventArgs) Handles SchedulerControl2.EditAppointmentFormShowing
        ' Setting Handled stops the scheduler's built-in appointment form, so frmBoekRecord is
        ' used instead.
        e.Handled = True
        Dim boekRecord = CType(CType(e.Appointment, IPersistentObject).GetRow(CType(SchedulerStorage1, ISchedulerStorageBase)), Boekingstabel)
        ' As in UitSchakelen, the dates are cut to midnight before the record reaches the dialog.
        boekRecord.Datum = boekRecord.Datum.Date
        boekRecord.EindDatum = boekRecord.EindDatum.Date

        Using frm = New frmBoekRecord(boekRecord)
            frm.StartPosition = FormStartPosition.CenterParent
            ' Only when the user confirms with OK is the edited record saved and the prices
            ' reloaded; other dialog results skip the save.
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                varController.BoekingTabelAanpassen(frm.Prijs)
                FillPrijzen()
            End If
        End Using
    End Sub


End Class
