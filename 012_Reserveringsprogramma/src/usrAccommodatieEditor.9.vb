' Handles the image, ledger account, VAT, channel, price and booking-history parts of the
' accommodation editor. Each edit handler passes the new value to the shared _controller, which
' owns the Accommodatie being edited. Most handlers return at once while varInViewUpdate is set.
' Lookup lists for the external channels are filled lazily when a channel tab or input is entered,
' and the _fillChannelInfo flag limits the full channel refresh to one run. Option Compare Text
' makes every string comparison in this file case-insensitive, including the grid field-name
' matches and the code matches used to preselect list items.
Option Compare Text

Imports AtLeisureClasses
Imports Garrofen
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma

Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Models
Imports Garrofen.Utils

Imports CatControlSystems.Sdk.Request

Imports Perrich.SepaWriter
Imports DevExpress.XtraPrinting
Imports System.Collections.Concurrent
Imports System.Text
Imports Garrofen.Dto.TapKey
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraSplashScreen

Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Accommodatie, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)


    Private Sub btnAfbeeldingToevoegen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAfbeeldingToevoegen.ItemClick

        ' FileName is preset to the desktop folder path, so the dialog opens there. Multiselect
        ' lets one batch add several images that share one description.
        Dim fd As New OpenFileDialog With {
                .Title = "Selecteer afbeeldingen",
                .Multiselect = True,
                .FileName = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            }

        If fd.ShowDialog() = DialogResult.OK Then

            Dim Beschrijving As String
            ' The Beschrijving value left by the input box is stored on every image added in this
            ' batch, not asked per file.
            FrmInputMemo.ShowInputBox("Geef beschrijving in", "Geef de beschrijving in van deze foto's", Beschrijving)

            ' New images are numbered after the highest existing OrderNumber, or from 1 when the
            ' list is empty. For example, with a current maximum of 4 and three chosen files, the
            ' new images get 5, 6 and 7.
            Dim index As Integer = 0
            If _controller.Accommomodatie.AccommodatieAfbeelding.Any Then
                index = _controller.Accommomodatie.AccommodatieAfbeelding.Max(Function(a) a.OrderNumber)
            End If

            ' The wait form stays up for the whole loop. Errors for single files are caught inside
            ' the loop, so CloseForm below is still reached.
            SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
            Dim sorted = fd.FileNames.ToList
            ' Files are ordered with ComparerNaturalSort before numbering, so OrderNumber follows
            ' that ordering and not the order the dialog returned.
            sorted.Sort(New ComparerNaturalSort)
            Dim errorstring As New StringBuilder
            For Each File As String In sorted

                ' A file whose name without extension is longer than 255 characters is skipped and
                ' reported. It does not consume an order number, because the increment comes after
                ' this check.
                If System.IO.Path.GetFileNameWithoutExtension(File).Length > 255 Then
                    errorstring.AppendLine($"Afbeelding {File} kon niet worden toegevoegd, de bestandsnaam is te groot (max 255 tekens)")
                    Continue For
                End If

                Try
                    ' The increment happens before the image is loaded. A file that fails to load
                    ' still uses its number, so with a maximum of 4 and a failing second file, the
                    ' stored numbers are 5 and 7.
                    index += 1
                    ' Loading through Bitmap rejects files that are not readable images. That
                    ' exception lands in the Catch below, which reports it and appends the
                    ' message.
                    Dim bm As New System.Drawing.Bitmap(File)

                    Using str As New System.IO.MemoryStream
                        ' Every added image is re-encoded as PNG whatever its source format, so
                        ' the stored bytes are PNG data.
                        bm.Save(str, System.Drawing.Imaging.ImageFormat.Png)
                        Dim foto As AccommodatieAfbeelding = _controller.Accommomodatie.AccommodatieAfbeelding.AddNew
                        foto.Afbeelding = str.ToArray
                        foto.Naam = System.IO.Path.GetFileNameWithoutExtension(File)
                        foto.Beschrijving = Beschrijving
                        foto.OrderNumber = index


                        ' Also writes the bytes into the tile view's new-item row for the image
                        ' column.
                        Me.TileView1.SetRowCellValue(GridControl.NewItemRowHandle, colAfbeelding, foto.Afbeelding)

                    End Using
                Catch ex As Exception
                    RayGun.SendException(ex)
                    errorstring.AppendLine($"Afbeelding {File} kon niet worden toegevoegd, probeer de afbeelding kleiner te maken; {ex.Message}")
                End Try
            Next
            SplashScreenManager.CloseForm(False)
            If errorstring.Length > 0 Then
                XtraMessageBox.Show(Me, errorstring.ToString, "niet gelukt", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' Rebinding and refreshing the grid makes the images added through AddNew show up in
            ' the tile view.
            Me.GridControl1.DataSource = _controller.Accommomodatie.AccommodatieAfbeelding
            Me.GridControl1.RefreshDataSource()

        End If
    End Sub

    Private Sub btnAfbeeldingVerwijderen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAfbeeldingVerwijderen.ItemClick
        ' The remove button works on all selected tiles, not only the focused one. Each selected
        ' row object goes to the controller for removal.
        Dim selected = Me.TileView1.GetSelectedRows

        For Each index As Integer In selected
            _controller.RemoveAfbeelding(Me.TileView1.GetRow(index))
        Next

    End Sub
    Private Sub btnAfbeeldingWijzigen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAfbeeldingWijzigen.ItemClick

        ' LoadImage shows the editor's own open-file dialog. If that dialog is cancelled, Image
        ' stays Nothing and nothing is changed.
        Using pe = New PictureEdit
            pe.LoadImage()
            If pe.Image Is Nothing Then
                Exit Sub
            End If

            Using str As New System.IO.MemoryStream
                ' Unlike the add path, the replacement keeps its original RawFormat instead of
                ' being converted to PNG. Only the focused tile's image cell is overwritten.
                pe.Image.Save(str, pe.Image.RawFormat)
                Me.TileView1.SetRowCellValue(Me.TileView1.FocusedRowHandle, colAfbeelding, str.ToArray)
            End Using
        End Using
    End Sub


    ''' <summary>
    ''' Checks the ledger account when the field loses focus, except during initialisation or in
    ''' read-only mode. A value such as "12a" fails the integer parse and gets a critical error
    ''' mark, while "8000" passes.
    ''' </summary>
    Private Sub cmbGrootboekrekeningen_Leave(sender As Object, e As EventArgs) Handles cmbGrootboekrekeningen.Leave
        If varInInit Then Exit Sub
        If varIsReadOnly Then Exit Sub

        If Not String.IsNullOrWhiteSpace(cmbGrootboekrekeningen.EditValue) Then
            Dim rekeningnr As String = cmbGrootboekrekeningen.EditValue
            Dim nr As Integer = 0

            If Not Integer.TryParse(rekeningnr, nr) Then
                Me.DxErrorProvider1.SetError(cmbGrootboekrekeningen, My.Resources.UIStrings.GeldigeGrootboekrekening, ErrorType.Critical)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Only values that parse as an integer reach the controller. Non-numeric text is ignored here
    ''' and flagged by the Leave handler above.
    ''' </summary>
    Private Sub cmbGrootboekrekeningen_EditValueChanged(sender As Object, e As EventArgs) Handles cmbGrootboekrekeningen.EditValueChanged
        If varInViewUpdate Then Exit Sub
        Dim nr As Integer
        If Integer.TryParse(cmbGrootboekrekeningen.EditValue, nr) Then
            _controller.WijzigGrootboekrekening(nr)
        End If
    End Sub


    Private Sub cmbBtwTarief_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBtwTarief.SelectedIndexChanged
        ' The first entry of the VAT list stands for no specific rate and calls the overload
        ' without an ID. Any other entry is cast to BtwPercentage and its ID is passed on.
        If cmbBtwTarief.SelectedIndex = 0 Then
            _controller.WijzigBtwTariefAccommodatie()
        Else
            _controller.WijzigBtwTariefAccommodatie(CType(cmbBtwTarief.SelectedItem, BtwPercentage).ID)
        End If
    End Sub

    Private Sub txtUser_EditValueChanged(sender As Object, e As EventArgs) Handles txtUser.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigtorUser(txtUser.Text)
    End Sub

    Private Sub cmbEigenaar_EditValueChanged(sender As Object, e As EventArgs) Handles cmbEigenaar.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigEigenaar(Me.cmbEigenaar.EditValue)
    End Sub

    Private Sub txtPass_EditValueChanged(sender As Object, e As EventArgs) Handles txtPass.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigtorPass(txtPass.Text)
    End Sub



    Private Sub txtAanbetalingspercentage_EditValueChanged(sender As Object, e As EventArgs) Handles txtAanbetalingspercentage.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' An empty editor gives Nothing, and CType converts that to 0, so clearing the field sends
        ' a percentage of 0.
        _controller.WijzigAanbetalingspercentage(CType(txtAanbetalingspercentage.EditValue, Decimal))
    End Sub



    Private Sub txtAanbetalingsbedrag_EditValueChanged(sender As Object, e As EventArgs) Handles txtAanbetalingsbedrag.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' Like the percentage field, CDec turns an empty value into 0 before it is passed on.
        _controller.WijzigAanbetalingsbedrag(CDec(txtAanbetalingsbedrag.EditValue))
    End Sub

    Private Sub txtAankomsttijd_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAankomsttijd.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigAankomsttijd(txtAankomsttijd.EditValue)

    End Sub

    Private Sub cmbCubilis_EditValueChanged(sender As Object, e As EventArgs) Handles cmbCubilis.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' A cleared selection is sent as an empty string. Otherwise the selected item is cast to
        ' Room and its Id is stored.
        If Me.cmbCubilis.EditValue Is Nothing Then
            _controller.WijzigCubilisId("")
        Else
            _controller.WijzigCubilisId(DirectCast(Me.cmbCubilis.EditValue, Room).Id)
        End If
    End Sub

    Private Sub cmbRateCodes_EditValueChanged(sender As Object, e As EventArgs) Handles cmbRateCodes.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' The same pattern as the Room list: a cleared selection sends an empty string, and a
        ' selection sends the RateCode Id.
        If Me.cmbRateCodes.EditValue Is Nothing Then
            _controller.WijzigChannelManagerRateCode("")
        Else
            _controller.WijzigChannelManagerRateCode(DirectCast(Me.cmbRateCodes.EditValue, RateCode).Id)
        End If
    End Sub

    Private Sub txtCode_EditValueChanged(sender As Object, e As EventArgs) Handles txtCode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' An empty code calls the overload with no argument. Otherwise the value goes through CInt
        ' before it is passed on.
        If Me.txtCode.EditValue Is Nothing Then
            _controller.WijzigCode()
        Else
            _controller.WijzigCode(CInt(Me.txtCode.EditValue))
        End If
    End Sub

    Private Sub txtVertrektijd_EditValueChanged(sender As Object, e As EventArgs) Handles txtVertrektijd.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigVertrektijd(txtVertrektijd.EditValue)
    End Sub

    Private Sub txtTorAccommodatie_EditValueChanged(sender As Object, e As EventArgs) Handles txtTorAccommodatie.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' The list can hold items of two types, Accommodation entries with a code and RentalUnit
        ' entries with an Id, and whichever one applies is stored as the code. An edit value of
        ' any other type sends nothing to the controller.
        If Me.txtTorAccommodatie.EditValue Is Nothing Then
            _controller.WijzigtorCode(Nothing)
        Else
            If TypeOf Me.txtTorAccommodatie.EditValue Is Garrofen.Business.Interfaces.Models.Accommodation Then
                _controller.WijzigtorCode(DirectCast(Me.txtTorAccommodatie.EditValue, Garrofen.Business.Interfaces.Models.Accommodation).code)
            ElseIf TypeOf Me.txtTorAccommodatie.EditValue Is Dto.TOR.RentalUnit Then
                _controller.WijzigtorCode(DirectCast(Me.txtTorAccommodatie.EditValue, Dto.TOR.RentalUnit).Id)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the entry of both the txtTorAccommodatie and txtAtlCode inputs, so entering either
    ''' one refreshes all three lists. Each fill method returns early unless its own tab is selected
    ''' and its preconditions hold.
    ''' </summary>
    Private Sub txtTorAccommodatie_Enter(sender As Object, e As EventArgs) Handles txtTorAccommodatie.Enter, txtAtlCode.Enter
        Me.FillAccommodations()
        Me.FillAccommodationsAtl()
        Me.FillAccommodationsTorV3()
    End Sub

    Private Sub FillTapkeyLocks()
        Try
            ' Locks are cached per database name through GetOrAdd, so the remote call runs only
            ' when there is no entry for the current database. RunSync blocks the calling thread
            ' until the async fetch finishes.
            Dim Locks = _locks.GetOrAdd(DatabaseController.DatabaseName,
                                         Function(s) AsyncHelpers.RunSync(
                                                 Async Function()
                                                     Dim c As New TKApiHelper()
                                                     Return Await c.GetALLLocksAsync()
                                                 End Function
                       ))

            Me.TokenEdit2.Properties.Tokens.Clear()
            ' Each lock becomes a token with its Title as the display text and its Id as the
            ' value.
            For Each K In Locks
                Me.TokenEdit2.Properties.Tokens.Add(New TokenEditToken(K.Title, K.Id))
            Next

        Catch ex As Exception
            ' Any failure, remote or in the cache lookup, leaves the token list empty rather than
            ' half-filled.
            Me.TokenEdit2.Properties.Tokens.Clear()
        End Try
    End Sub

    Private Sub FillAccommodations()
        Try
            ' Without both credentials the remote list can't be fetched, so the existing items are
            ' left untouched.
            If String.IsNullOrEmpty(txtUser.Text) OrElse
                String.IsNullOrEmpty(txtPass.Text) Then
                Exit Sub
            End If

            If Me.tabIcal.SelectedTabPage IsNot Me.tabTor Then
                Exit Sub
            End If

            ' index stays -1 unless an entry matches the stored TorCode. If several entries match,
            ' the last one added is selected.
            Dim index As Integer = -1
            Me.txtTorAccommodatie.Properties.Items.Clear()
            For Each tor In TorBeheerController.GetAccommodations(Me.txtUser.Text, Me.txtPass.Text, Me.cmbTorType.SelectedIndex)
                ' When code and TorCode are strings, Option Compare Text makes this match
                ' case-insensitive.
                If tor.code = _controller.Accommomodatie.TorCode Then
                    index = Me.txtTorAccommodatie.Properties.Items.Add(tor)
                Else
                    Me.txtTorAccommodatie.Properties.Items.Add(tor)
                End If
            Next
            If index >= 0 Then
                Me.txtTorAccommodatie.SelectedIndex = index
            Else
                ' Clearing the selection when nothing matches keeps an item from an earlier fill
                ' from staying selected.
                Me.txtTorAccommodatie.SelectedItem = Nothing
            End If

        Catch ex As Exception
            Me.txtTorAccommodatie.Properties.Items.Clear()
        End Try
    End Sub

    Private Sub FillAccommodationsAtl()
        Try

            ' The licence check comes first, so no remote call is made when the module is
            ' inactive.
            If Not LicentiecodeController.IsModuleActive(GarrofenModule.ATL) Then Exit Sub

            If String.IsNullOrEmpty(txtAtlGebruikersnaam.Text) OrElse
                String.IsNullOrEmpty(txtAtlWachtwoord.Text) Then
                Exit Sub
            End If

            If Me.tabIcal.SelectedTabPage IsNot Me.tabAtLeisure Then
                Exit Sub
            End If

            Dim index As Integer = -1
            Me.txtAtlCode.Properties.Items.Clear()
            ' All units of all returned accommodations are flattened into one list of UnitIds. The
            ' unit equal to the stored ATLCode is preselected.
            For Each atl As AtLeisureClasses.Accommodation In AtLeisureBeheerController.GetAccommodations(Me.txtAtlGebruikersnaam.Text, Me.txtAtlWachtwoord.Text)
                For Each unit In atl.Units
                    If unit.UnitId = _controller.Accommomodatie.ATLCode Then
                        index = Me.txtAtlCode.Properties.Items.Add(unit.UnitId)
                    Else
                        Me.txtAtlCode.Properties.Items.Add(unit.UnitId)
                    End If
                Next
            Next
            If index >= 0 Then
                Me.txtAtlCode.SelectedIndex = index
            Else
                Me.txtAtlCode.SelectedItem = Nothing
            End If

        Catch ex As Exception
            Me.txtAtlCode.Properties.Items.Clear()
        End Try
    End Sub

    Private Sub GridViewHistorie_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridViewHistorie.CustomDrawCell
        ' The field-name test is case-insensitive under Option Compare Text.
        If e.Column.FieldName = NameOf(ReserveringLijstItem.Status) Then

            ' Two statuses get their own resource text, and every other status value is turned
            ' into text through ToEnumString.
            Select Case CInt(e.CellValue)
                Case ReserveringStatus.ZonderAccommodatie
                    e.DisplayText = My.Resources.UIStrings.Order
                Case ReserveringStatus.Factuur
                    e.DisplayText = My.Resources.UIStrings.Factuur
                Case Else
                    e.DisplayText = ExtionsionReserveringStatus.ToEnumString(CInt(e.CellValue))
            End Select

        End If
    End Sub

    Private Sub GridViewHistorie_DataSourceChanged(sender As Object, e As System.EventArgs) Handles GridViewHistorie.DataSourceChanged
        ' Columns are matched by name only, since NameOf yields just the member name. Names taken
        ' from Reservering and from ReserveringLijstItem therefore apply to whichever row type is
        ' bound.
        For Each Column As GridColumn In Me.GridViewHistorie.Columns
            Select Case Column.FieldName
                Case NameOf(ReserveringLijstItem.Status)
                    Column.VisibleIndex = 0
                    Column.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    Column.MinWidth = DrawingUtils.PixelsToScreen(80)
                    Column.Caption = Dto.Resources.ResourceStrings.Status

                Case NameOf(Reservering.Reserveringnummer)
                    Column.VisibleIndex = 4
                    Column.Caption = Dto.Resources.ResourceStrings.Number

                Case NameOf(ReserveringLijstItem.TotaalInclusiefBtw)
                    Column.VisibleIndex = 6
                    Column.ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Column.Caption = Dto.Resources.ResourceStrings.TotaalIncBtw
                Case NameOf(Reservering.TotaalBtw)
                    Column.VisibleIndex = 7
                    Column.ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Column.Caption = Dto.Resources.ResourceStrings.VAT
                Case NameOf(Reservering.TotaalExclusiefBtw)
                    Column.VisibleIndex = 8
                    Column.ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Column.Caption = Dto.Resources.ResourceStrings.TotalExcludingVAT
                Case NameOf(ReserveringLijstItem.Betaald)
                    Column.VisibleIndex = 9
                    Column.ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Column.Caption = Dto.Resources.ResourceStrings.Paid
                Case NameOf(ReserveringLijstItem.Openstaand)
                    Column.VisibleIndex = 10
                    Column.ColumnEdit = UIHelper.getCurrencyCalcEdit
                    Column.Caption = Dto.Resources.ResourceStrings.OpenstaandLabel
                Case NameOf(ReserveringLijstItem.Datum)
                    Column.VisibleIndex = 11
                    Column.Caption = Dto.Resources.ResourceStrings.DatumLabel
                Case NameOf(ReserveringLijstItem.Factuurdatum)
                    Column.VisibleIndex = 12
                    Column.Caption = Dto.Resources.ResourceStrings.InvoiceDate
                Case NameOf(ReserveringLijstItem.Vervaldatum)
                    Column.VisibleIndex = 15
                    Column.Caption = Dto.Resources.ResourceStrings.DueDate
                Case NameOf(ReserveringLijstItem.Factuurnummer)
                    Column.VisibleIndex = 16
                    Column.Caption = Dto.Resources.ResourceStrings.InvoiceNumber

                ' Any column not listed above is hidden, so new properties on the bound type don't
                ' show up in the history grid.
                Case Else
                    Column.Visible = False
            End Select
        Next
    End Sub

    Private Sub GridViewHistorie_KeyUp(sender As Object, e As KeyEventArgs) Handles GridViewHistorie.KeyUp
        ' Negative row handles are excluded so that Enter on a group row or the new-item row opens
        ' nothing.
        If Me.GridViewHistorie.FocusedRowHandle >= 0 AndAlso
            e.KeyCode = Keys.Enter Then
            ' The history can be bound to ReserveringLijstItem or to Reservering rows. Either way
            ' the reservation opens by its ID with this control's parent form as owner.
            If TypeOf Me.GridViewHistorie.GetRow(Me.GridViewHistorie.FocusedRowHandle) Is ReserveringLijstItem Then
                usrReservering.OpenItem(CType(Me.GridViewHistorie.GetRow(Me.GridViewHistorie.FocusedRowHandle), ReserveringLijstItem).ID, Me.ParentForm, False)
            Else
                usrReservering.OpenItem(CType(Me.GridViewHistorie.GetRow(Me.GridViewHistorie.FocusedRowHandle), Reservering).ID, Me.ParentForm, False)
            End If
        End If
    End Sub

    Private Sub GridViewHistorie_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridViewHistorie.RowClick
        ' Only double clicks or more open the reservation. A single click just moves the focus.
        If e.Clicks > 1 Then
            If TypeOf Me.GridViewHistorie.GetRow(e.RowHandle) Is ReserveringLijstItem Then
                usrReservering.OpenItem(CType(Me.GridViewHistorie.GetRow(e.RowHandle), ReserveringLijstItem).ID, Me.ParentForm, False)
            Else
                usrReservering.OpenItem(CType(Me.GridViewHistorie.GetRow(e.RowHandle), Reservering).ID, Me.ParentForm, False)
            End If
        End If

    End Sub

    Private Sub XtraTabControl2_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabIcal.SelectedPageChanged
        ' _fillChannelInfo makes the first visit to any of the four channel tabs fill all their
        ' lists. The flag is then cleared, so later tab switches skip the remote calls.
        If _fillChannelInfo AndAlso (e.Page Is tabWebhotelier Or
                            e.Page Is tabCubilis Or
                            e.Page Is tabTor Or
                            e.Page Is tabAtLeisure) Then
            FillCubulisAndRateCodes()
            FillWebhotelier()
            FillAccommodations()
            FillAccommodationsAtl()
            Me.FillAccommodationsTorV3()
            '' Do the rest of the tab controls
            UpdateView(_controller.Accommomodatie, New ViewUpdateArgs(True, CrudActie.Read, "SelectedPageChanged", Nothing))
            _fillChannelInfo = False
        End If

        ' The bed-types tab asks the controller for sleep places on every visit. The controller
        ' call decides whether work is needed.
        If e.Page Is tabBedTypes Then _controller.FillSleepPlacesIfNeeded()
    End Sub

    Private Sub GridViewPrijzen_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridViewPrijzen.CustomColumnDisplayText
        Try
            If e.Column.FieldName = NameOf([Prijs].Aankomstdagen) Then
                ' The row is read from _controller.Prijzen by the list-source index, which assumes
                ' the grid's data source keeps that list's order. An exception leaves the default
                ' display text in place.
                Dim Prijs As Prijs = _controller.Prijzen(e.ListSourceRowIndex)
                e.DisplayText = Extensions.GetAankomstdagenString(Prijs)
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub GridViewPrijzen_DataSourceChanged(sender As Object, e As System.EventArgs) Handles GridViewPrijzen.DataSourceChanged

        For Each Column As GridColumn In Me.GridViewPrijzen.Columns
            Select Case Column.FieldName
                Case NameOf([Prijs].Naam)
                    Column.Caption = Dto.Resources.ResourceStrings.Name
                Case NameOf([Prijs].Vanaf)
                    Column.Caption = Dto.Resources.ResourceStrings.From
                Case NameOf([Prijs].Tot)
                    Column.Caption = Dto.Resources.ResourceStrings.To
                Case NameOf([Prijs].MinimumAantalNachten)
                    Column.Caption = Dto.Resources.ResourceStrings.Minimum
                Case NameOf([Prijs].Aankomstdagen)
                    Column.Caption = Dto.Resources.ResourceStrings.ArrivalDays
                Case NameOf([Prijs].PrijsWaarde)
                    Column.Caption = My.Resources.UIStrings.Prijs
                Case NameOf([Prijs].AantalNachten)
                    Column.Caption = My.Resources.UIStrings.Aantal1
                Case Else
                    Column.Visible = False
            End Select
        Next
        ' BestFitColumns runs after the hiding, so only the visible columns are sized.
        Me.GridViewPrijzen.BestFitColumns()
    End Sub

    Private Sub GridViewPrijzen_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridViewPrijzen.RowClick
        ' Only an exact double click opens the price editor, unlike the history grid, which
        ' accepts two or more clicks.
        If e.Clicks = 2 Then
            Dim Prijs As Prijs = GridViewPrijzen.GetRow(e.RowHandle)
            Using frmEdit As New frmPrijs
                frmEdit.Read(Prijs.ID)
                frmEdit.StartPosition = FormStartPosition.CenterParent
                frmEdit.ShowDialog(Me)
                ' After the dialog closes, prices are re-read and the grid is refilled whatever
                ' the dialog result, so saved changes appear in the list.
                _controller.PrijzenLezen()
                FillPrijzen()
            End Using
        End If
    End Sub

End Class
