' Event handlers for an accommodation editor control that forward each user edit to the shared
' _controller and set up the grids' editors, captions and row states. Every value-change handler
' first checks varInViewUpdate, so values written into the controls while the view is being
' refreshed are not sent back to the controller as new edits. Grid edits are turned into
' data-source row indexes before they reach the controller, and room tabs carry their
' AccommodationRoom in the page Tag so that closing a tab can remove that room. Option Compare
' Text makes the String comparisons below case-insensitive, including the field-name matches and
' the bit-string check.
Option Compare Text
Imports System.Collections.Concurrent
Imports Garrofen.Airbnb.Models
Imports Garrofen.Business
Imports Garrofen.Business.Helpers
Imports Garrofen.Business.Helpers.KampeerBackOfficeHelper
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.GenericGrid.Extensions
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTab.ViewInfo
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Accommodatie, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)

    Private Sub txtHotek_EditValueChanged(sender As Object, e As EventArgs) Handles txtHotek.EditValueChanged
        ' The flag is set while the control is filled from the model, so skipping here keeps a
        ' refresh from being reported as a new edit.
        If varInViewUpdate Then Exit Sub

        _controller.WijzigHotekCode(txtHotek.Text)
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Using disposes the customer form after the modal dialog closes; the form is loaded with
        ' whatever owner value the combo currently holds.
        Using s = New frmKlant With {.StartPosition = FormStartPosition.CenterParent}
            s.Read(cmbEigenaar.EditValue)
            s.ShowDialog(Me)
        End Using
    End Sub

    Private Sub GridViewAccommodatieKosten_CustomColumnSort(sender As Object, e As CustomColumnSortEventArgs) Handles GridViewAccommodatieKosten.CustomColumnSort
        ' Only the Regelnummer column gets a custom sort; for every other column e.Handled stays
        ' unset and the grid sorts on its own.
        If e.Column.FieldName = NameOf(ExtraKosten.Regelnummer) Then
            e.Handled = True
            Try

                Dim s1 As AccommodatieKosten = e.RowObject1
                Dim s2 As AccommodatieKosten = e.RowObject2

                ' Rows are ordered by the cost's Regelnummer and then by its ID as a tie-break,
                ' e.g. (2, ID 9) sorts before (2, ID 12), which sorts before (3, ID 1); when s1
                ' has no ExtraKosten1 the null-conditional makes result Nothing, the tie-break is
                ' skipped, and GetValueOrDefault reports 0 (equal).
                Dim result As Integer? = s1.ExtraKosten1?.Regelnummer.CompareTo(s2.ExtraKosten1?.Regelnummer)
                If result = 0 Then
                    result = s1.ExtraKosten1?.ID.CompareTo(s2.ExtraKosten1?.ID)
                End If
                ' An exception inside the Try is swallowed and leaves e.Result at its default, so
                ' the two rows are treated as equal instead of the sort failing.
                e.Result = result.GetValueOrDefault()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub GridViewAccommodatieKosten_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewAccommodatieKosten.CustomColumnDisplayText
        If e.Column.FieldName = NameOf(ExtraKosten.Regelnummer) Then
            ' A negative list-source index has no row in the model list, so the grid's own text is
            ' kept.
            If e.ListSourceRowIndex >= 0 Then
                ' The row is looked up by list-source index in the controller's AccommodatieKosten
                ' list, so the grid's data source must keep that list's order; a row with
                ' Regelnummer 3 and ID 17 then shows "Regelnummer:3, Kosten ID: 17".
                Dim row = _controller.Accommomodatie.AccommodatieKosten(e.ListSourceRowIndex)
                e.DisplayText = $"Regelnummer:{row.ExtraKosten1.Regelnummer}, Kosten ID: {row.ExtraKosten1.ID}"
            End If
        End If
    End Sub

    Private Sub GridViewBlokkering_CustomRowCellEdit(sender As Object, e As CustomRowCellEditEventArgs) Handles GridViewBlokkering.CustomRowCellEdit
        ' A negative handle is the new-item row, which has no AccommodatieBlokkering yet to read
        ' MetTijd from, so it always gets the date-only editor.
        If e.RowHandle < 0 Then
            If e.Column.FieldName = NameOf(AccommodatieBlokkering.Vanaf) OrElse e.Column.FieldName = NameOf(AccommodatieBlokkering.TotEnMet) Then
                e.RepositoryItem = UIHelper.GetDateEdit()
            End If
        Else
            If e.Column.FieldName = NameOf(AccommodatieBlokkering.Vanaf) OrElse e.Column.FieldName = NameOf(AccommodatieBlokkering.TotEnMet) Then
                ' Existing blocks flagged MetTijd edit both date columns with a date-and-time
                ' editor; the others edit the date only.
                If CType(GridViewBlokkering.GetRow(e.RowHandle), AccommodatieBlokkering).MetTijd Then
                    e.RepositoryItem = UIHelper.GetDateTimeEdit()
                Else
                    e.RepositoryItem = UIHelper.GetDateEdit()
                End If

            End If
        End If
    End Sub

    Private Sub GridViewEindafrekeningRegels_ShowingEditor(sender As Object, e As ComponentModel.CancelEventArgs) Handles GridViewEindafrekeningRegels.ShowingEditor
        If Not GridViewEindafrekeningRegels.GetFocusedRow() Is Nothing Then
            Try
                ' Lines that already have a VerwerktInEindafrekening value are locked by
                ' cancelling the editor; the matching RowCellStyle handler greys the same rows so
                ' the lock is visible.
                If CType(GridViewEindafrekeningRegels.GetFocusedRow(), AccommodatieEigenaarRegel).VerwerktInEindafrekening.HasValue Then
                    e.Cancel = True
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub GridViewEindafrekeningRegels_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles GridViewEindafrekeningRegels.RowCellStyle
        If e.RowHandle >= 0 Then
            Try
                ' Same check as ShowingEditor, applied per rendered row; a row that is not an
                ' AccommodatieEigenaarRegel fails the cast, and the exception is swallowed so the
                ' cell keeps its normal style.
                If CType(GridViewEindafrekeningRegels.GetRow(e.RowHandle), AccommodatieEigenaarRegel).VerwerktInEindafrekening.HasValue Then
                    e.Appearance.BackColor = Color.LightGray
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub TokenEdit2_GotFocus(sender As Object, e As EventArgs) Handles TokenEdit2.GotFocus
        ' BeginInvoke defers opening the popup until the focus event has finished, so it opens
        ' after the editor has fully taken focus.
        BeginInvoke(New MethodInvoker(Sub() TokenEdit2.ShowPopup()))
    End Sub

    Private Sub txtSlagbomen_ValidateToken(sender As Object, e As TokenEditValidateTokenEventArgs) Handles txtSlagbomen.ValidateToken
        ' Every token typed into the slagbomen editor is accepted as entered.
        e.IsValid = True
    End Sub

    Private Sub TokenEdit2_ValidateToken(sender As Object, e As TokenEditValidateTokenEventArgs) Handles TokenEdit2.ValidateToken

        ' The lock list is fetched once per database name, synchronously on the UI thread, on the
        ' first validation, and is then served from the _locks dictionary on later validations.
        Dim validLocks As List(Of BoundLock) = _locks.GetOrAdd(DatabaseController.DatabaseName, Function(k) AsyncHelpers.RunSync(Function() New TKApiHelper().GetALLLocksAsync()))

        ' An empty or whitespace value is accepted without consulting the lock list.
        If String.IsNullOrWhiteSpace(e.Value) Then
            e.IsValid = True
        Else
            ' Any other value is valid only if some lock's ID equals it.
            e.IsValid = (From l In validLocks Where e.Value = l.ID).Any()
        End If

    End Sub

    ''' <summary>
    ''' Both the typed-value and the list-selection events are routed here, so one handler covers
    ''' both kinds of input.
    ''' </summary>
    Private Sub txtAirbnbRoomid_EditValueChanged(sender As Object, e As EventArgs) Handles txtAirbnbRoomid.EditValueChanged, txtAirbnbRoomid.SelectedValueChanged
        If varInViewUpdate Then Exit Sub
        ' A value picked from the list arrives as an AirbnbListing, whose numeric id is passed as
        ' text; a typed value is passed through unchanged.
        If (TypeOf txtAirbnbRoomid.EditValue Is AirbnbListing) Then
            _controller.WijzigAirbnbRoomCode(CType(txtAirbnbRoomid.EditValue, AirbnbListing).id.ToString())
        Else
            _controller.WijzigAirbnbRoomCode(txtAirbnbRoomid.EditValue)
        End If
    End Sub

    Private Sub txtAirbnbPrijsverhogenMet_EditValueChanged(sender As Object, e As EventArgs) Handles txtAirbnbPrijsverhogenMet.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigAirbnbToeslag(txtAirbnbPrijsverhogenMet.EditValue)
    End Sub

    Private Sub chkAirbnbIsPercentage_CheckedChanged(sender As Object, e As EventArgs) Handles chkAirbnbIsPercentage.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigAirbnbIsToeslagPercentage(chkAirbnbIsPercentage.Checked)
    End Sub

    Private Sub GridViewBedtypes_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewBedtypes.DataSourceChanged
        ' The grid regenerates its columns when the data source changes, so captions, order and
        ' editors are reapplied here each time.
        For Each column As GridColumn In GridViewBedtypes.Columns
            Select Case column.FieldName
                Case NameOf(Garrofen.Data.Models.SleepPlace.BedNumber)
                    column.Caption = My.Resources.UIStrings.BedNumber
                    column.VisibleIndex = 0
                Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForSenior)
                    column.Caption = My.Resources.UIStrings.SuitedForSenior
                    column.VisibleIndex = 1
                Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForAdult)
                    column.Caption = My.Resources.UIStrings.SuitedForAdult
                    column.VisibleIndex = 2
                Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForYouth)
                    column.Caption = My.Resources.UIStrings.SuitedForYouth
                    column.VisibleIndex = 3
                Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForChild)
                    column.Caption = My.Resources.UIStrings.SuitedForChild
                    column.VisibleIndex = 4
                Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForBaby)
                    column.Caption = My.Resources.UIStrings.SuitedForBaby
                    column.VisibleIndex = 5
                ' The bed-type column gets a combo whose items pair each BedType's display name
                ' with the enum value, so the cell shows names while storing the enum.
                Case NameOf(Garrofen.Data.Models.SleepPlace.BedType)
                    column.Caption = "Bedtype"
                    column.VisibleIndex = 6
                    Dim res = New RepositoryItemImageComboBox()

                    res.Items.Add(New ImageComboBoxItem(BedType.Standard.GetDisplayName(), BedType.Standard, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.FutonMat.GetDisplayName(), BedType.FutonMat, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Cot.GetDisplayName(), BedType.Cot, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Camping_bed.GetDisplayName(), BedType.Camping_bed, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Coach_Elongated.GetDisplayName(), BedType.Coach_Elongated, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Coach_Rectangular.GetDisplayName(), BedType.Coach_Rectangular, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Roll_away_bed.GetDisplayName(), BedType.Roll_away_bed, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.SofaBed.GetDisplayName(), BedType.SofaBed, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Bunk.GetDisplayName(), BedType.Bunk, -1))

                    column.ColumnEdit = res
                ' Any other field of the source objects is hidden and removed from the
                ' customization form, so the user cannot bring it back.
                Case Else
                    column.Visible = False
                    column.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next
        GridViewBedtypes.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Same setup as the first bed grid, but each visible index is shifted by one to leave position
    ''' 0 for the check-mark column added below, and the adult column is read-only.
    ''' </summary>
    Private Sub GridViewBedtypes2_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewBedtypes2.DataSourceChanged
        For Each column As GridColumn In GridViewBedtypes2.Columns
            Select Case column.FieldName
                Case NameOf(Garrofen.Data.Models.SleepPlace.BedNumber)
                    column.Caption = My.Resources.UIStrings.BedNumber
                    column.VisibleIndex = 1
                Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForSenior)
                    column.Caption = My.Resources.UIStrings.SuitedForSenior
                    column.VisibleIndex = 2
                Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForAdult)
                    column.Caption = My.Resources.UIStrings.SuitedForAdult
                    column.VisibleIndex = 3
                    column.OptionsColumn.AllowEdit = False
                Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForYouth)
                    column.Caption = My.Resources.UIStrings.SuitedForYouth
                    column.VisibleIndex = 4
                Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForChild)
                    column.Caption = My.Resources.UIStrings.SuitedForChild
                    column.VisibleIndex = 5
                Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForBaby)
                    column.Caption = My.Resources.UIStrings.SuitedForBaby
                    column.VisibleIndex = 6
                Case NameOf(Garrofen.Data.Models.SleepPlace.BedType)
                    column.Caption = "Bedtype"
                    column.VisibleIndex = 7
                    Dim res = New RepositoryItemImageComboBox()

                    res.Items.Add(New ImageComboBoxItem(BedType.Standard.GetDisplayName(), BedType.Standard, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.FutonMat.GetDisplayName(), BedType.FutonMat, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Cot.GetDisplayName(), BedType.Cot, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Camping_bed.GetDisplayName(), BedType.Camping_bed, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Coach_Elongated.GetDisplayName(), BedType.Coach_Elongated, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Coach_Rectangular.GetDisplayName(), BedType.Coach_Rectangular, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Roll_away_bed.GetDisplayName(), BedType.Roll_away_bed, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.SofaBed.GetDisplayName(), BedType.SofaBed, -1))
                    res.Items.Add(New ImageComboBoxItem(BedType.Bunk.GetDisplayName(), BedType.Bunk, -1))

                    column.ColumnEdit = res
                Case Else
                    column.Visible = False
                    column.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next


        Dim ee_AllowEdit = TryCast(GridControlBedtypes2.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)

        ' The column is unbound, with a Boolean type and a check editor, so it gives each row a
        ' tick box that is not part of the SleepPlace data; it is pinned at index 0 and cannot be
        ' resized.
        Dim colCheckMarksEx = GridViewBedtypes2.Columns.Add()
        colCheckMarksEx.OptionsColumn.AllowSort = DefaultBoolean.True
        colCheckMarksEx.Visible = True
        colCheckMarksEx.VisibleIndex = 0
        colCheckMarksEx.FieldName = "CheckMarkSelection"
        colCheckMarksEx.Caption = My.Resources.UIStrings.Toepassen
        colCheckMarksEx.OptionsColumn.ShowCaption = True
        colCheckMarksEx.OptionsColumn.AllowEdit = True
        colCheckMarksEx.OptionsColumn.AllowSize = False
        colCheckMarksEx.UnboundType = UnboundColumnType.Boolean
        ' PixelsToScreen scales the 70-pixel width for the current screen DPI.
        colCheckMarksEx.Width = DrawingUtils.PixelsToScreen(70)
        colCheckMarksEx.ColumnEdit = ee_AllowEdit

        GridViewBedtypes2.BestFitColumns()


    End Sub

    ''' <summary>
    ''' CellValueChanging fires while the cell is still being edited, so each change, such as a
    ''' tick, reaches the controller at once instead of when the row is left.
    ''' </summary>
    Private Sub GridViewBedtypes_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles GridViewBedtypes.CellValueChanging
        Dim var = e.RowHandle
        ' A negative handle is the new-item row, which has nothing to commit, so committing and
        ' closing the editor apply only to existing rows.
        If var >= 0 Then
            GridViewBedtypes.UpdateCurrentRow()
            GridViewBedtypes.CloseEditor()
        End If

        ' The visible row handle is converted to the data-source index because sorting or
        ' filtering can make the two differ, and the controller works by source position.
        Dim ds As Integer = GridViewBedtypes.GetDataSourceRowIndex(var)

        Select Case e.Column.FieldName
            ' The bed number is not forwarded as an edit.
            Case NameOf(Garrofen.Data.Models.SleepPlace.BedNumber)
                Exit Sub
            Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForSenior)
                _controller.WijzigBedVoorSr(ds, CBool(e.Value))
            Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForAdult)
                _controller.WijzigBedVoorAdult(ds, CBool(e.Value))
            Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForChild)
                _controller.WijzigBedVoorChild(ds, CBool(e.Value))
            Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForYouth)
                _controller.WijzigBedVoorYouth(ds, CBool(e.Value))
            Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForBaby)
                _controller.WijzigBedVoorBaby(ds, CBool(e.Value))
            Case NameOf(Garrofen.Data.Models.SleepPlace.SuitedForBaby)
                _controller.WijzigBedVoorBaby(ds, CBool(e.Value))
            ' e.Value holds the BedType enum chosen in the combo, and CInt passes its underlying
            ' number to the controller.
            Case NameOf(Garrofen.Data.Models.SleepPlace.BedType)
                _controller.WijzigBedType(ds, CInt(e.Value))
            Case Else
                ' Any field not listed here throws, so every column left editable in this grid
                ' must have a case.
                Throw New InvalidOperationException("Kolom niet geimplementeerd")
        End Select

    End Sub

    Private Sub chkUitgeschakeld_CheckedChanged(sender As Object, e As EventArgs) Handles chkUitgeschakeld.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigUitgeschakeld(chkUitgeschakeld.Checked)
    End Sub

    Private Sub chkHotekDoors_EditValueChanged(sender As Object, e As EventArgs) Handles chkHotekDoors.EditValueChanged


        If varInViewUpdate Then Exit Sub

        ' Each of the 15 characters stands for one door, at the same position as its item in the
        ' check list.
        Dim bitString = "000000000000000"

        For i As Integer = 0 To chkHotekDoors.Properties.Items.Count - 1
            If chkHotekDoors.Properties.Items(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                ' A checked item sets its position to 1, e.g. with items 0 and 2 checked the
                ' string becomes "101000000000000".
                bitString = bitString.Remove(i, 1).Insert(i, "1")
            End If
        Next

        ' When no door is checked, Nothing is sent in place of an all-zero string.
        If bitString = "000000000000000" Then
            _controller.WijzigHotekDoors(Nothing)
        Else
            _controller.WijzigHotekDoors(bitString)
        End If

    End Sub

    Private Sub chkHControlSendPhone_CheckedChanged(sender As Object, e As EventArgs) Handles chkHControlSendPhone.CheckedChanged
        If varInViewUpdate Then Exit Sub

        _controller.WijzigHControlSendPhone(chkHControlSendPhone.Checked)
    End Sub

    Private Sub LabelControl51_Click(sender As Object, e As EventArgs) Handles LabelControl51.Click
        ' The page opens in the default browser through the shell, and a failure to launch is
        ' ignored so the click has no effect.
        Try
            Process.Start(New ProcessStartInfo("https://www.texel.net/nl/over-texel/over-ons/informatie-voor-topleden/prijsstelling-in-travelbase/") With {.UseShellExecute = True})
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CheckEdit1_CheckedChanged_2(sender As Object, e As EventArgs) Handles chkHcontrolSendPlates.CheckedChanged
        If varInViewUpdate Then Exit Sub

        _controller.WijzigHControlSendLicencePlate(chkHcontrolSendPlates.Checked)
    End Sub

    ''' <summary>
    ''' The add button and the tab header button share this one path to the controller.
    ''' </summary>
    Private Sub AddRoom()
        _controller.AddRoom()
    End Sub

    Private Sub btnAddRoom_Click(sender As Object, e As EventArgs) Handles btnAddRoom.Click
        AddRoom()
    End Sub

    Private Sub XtraTabControl2_CustomHeaderButtonClick(sender As Object, e As CustomHeaderButtonEventArgs) Handles tabcontrolrooms.CustomHeaderButtonClick
        AddRoom()
    End Sub

    Private Sub tabcontrolrooms_CloseButtonClick(sender As Object, e As EventArgs) Handles tabcontrolrooms.CloseButtonClick
        Dim args = TryCast(e, ClosePageButtonEventArgs)
        ' Each room tab's Tag holds its AccommodationRoom, so the closed page tells the controller
        ' which room to remove.
        _controller.RemoveRoom(CType(TryCast(args.Page, DevExpress.XtraTab.XtraTabPage).Tag, AccommodationRoom))
    End Sub

End Class
