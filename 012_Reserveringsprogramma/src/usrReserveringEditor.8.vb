Option Compare Text

Imports System.ComponentModel
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Reservering, ViewUpdateArgs)
    Implements IObserver(Of List(Of Klant), ViewUpdateArgs)
    Implements IObserver(Of BtwPercentage, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "Terugbetalen"
    Private Sub GridViewBetalingen_RowClick(sender As Object, e As RowClickEventArgs) Handles GridViewBetalingen.RowClick
        ' The payment dialog opens only on a double click and only when the current user holds the
        ' payment-change permission.
        If e.Clicks = 2 AndAlso GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Betalingen.Wijzigen") Then
            Try
                ' ViewRowHandleToDataSourceIndex turns the visual row handle into the index in the
                ' bound list, so the right payment reaches frmBetaling even when the grid is
                ' sorted or filtered.
                Using frm As New frmBetaling(Controller, GridViewBetalingen.ViewRowHandleToDataSourceIndex(e.RowHandle), 0D) With {.StartPosition = FormStartPosition.CenterParent}
                    frm.ShowDialog(Me)
                End Using
            Catch ex As Exception
                ' Any exception from creating or showing the dialog ends the handler without a
                ' message to the user.
                Return
            End Try
        End If
    End Sub
#End Region

#Region "Huisregels tab"
    Private Sub GridViewReserveringRegels_RowCountChanged(sender As Object, e As EventArgs) Handles GridViewReserveringRegels.RowCountChanged
        ' Adding or removing a reservation line recalculates the totals. During a view update the
        ' row count changes only because the grid is being refilled, so no recalculation is done
        ' then.
        If Not varInViewupdate Then Controller.Bereken()
    End Sub
#End Region

    Private Sub txtGevondenVia_EditValueChanged(sender As Object, e As EventArgs) Handles txtGevondenVia.EditValueChanged
        ' While the view is being filled from the model, the text change comes from code, not the
        ' user, and must not be written back.
        If varInViewupdate Then Return
        Controller.WijzigGevondenVia(txtGevondenVia.Text)

    End Sub

    Private Sub chkFactuurNaar_CheckedChanged(sender As Object, e As EventArgs) Handles chkFactuurNaar.CheckedChanged
        If Not varInViewupdate Then
            ' Only user toggles reach Controller.WijzigFactuurNaar. Programmatic updates during
            ' varInViewupdate are ignored.
            Controller.WijzigFactuurNaar(chkFactuurNaar.Checked)
        End If
    End Sub

#Region "Gereserveerd tab"
#Region "Naar klant gegevens"
    Private Sub edtFactuurNaar_EditValueChanged(sender As Object, e As EventArgs) Handles edtFactuurNaar.EditValueChanged
        If Not varInViewupdate Then
            ' A reservation with a JournaalpostId already has an entry in the books, so the user
            ' is warned first. The message has only an OK button, and the change below is applied
            ' in every case.
            If Controller.Reservering.JournaalpostId.HasValue Then
                XtraMessageBox.Show(Me, "Let op, wijzig het klantnummer ook handmatig in de boekhouding bij de klant/factuur en betalingen.", "Let op",
                     MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ' CType to Integer? maps an empty EditValue (Nothing) to Nothing, so clearing the
            ' lookup clears the invoice customer instead of setting it to 0.
            Controller.WijzigFactuurKlant(CType(edtFactuurNaar.EditValue, Integer?))
        End If

    End Sub

    Private Sub cmbAangebrachtDoor_EditValueChanged(sender As Object, e As EventArgs) Handles cmbAangebrachtDoor.EditValueChanged
        If Not varInViewupdate Then
            ' As with the invoice customer, a cleared lookup passes Nothing to WijzigRefferedBy.
            Controller.WijzigRefferedBy(CType(cmbAangebrachtDoor.EditValue, Integer?))
        End If
    End Sub
#End Region
#End Region

    Private Sub SearchLookUpEdit1View_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles SearchLookUpEdit1View.CustomUnboundColumnData, GridView2.CustomUnboundColumnData
        ' Rows from the asynchronous data source arrive wrapped in a thread-safe proxy. Rows not
        ' wrapped this way are given no value here, so their type cell stays empty.
        If e.IsGetData AndAlso TypeOf e.Row Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
            Dim klantRij As Object = CType(e.Row, DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow
            ' The row type is not known here, so KlantType is read by reflection and converted to
            ' an integer.
            Select Case Convert.ToInt32(klantRij.GetType().GetProperty("KlantType").GetValue(klantRij, Nothing))
                Case 0
                    ' KlantType 0 shows _klantImage, 1 shows _ownerImage, and any other value
                    ' leaves the cell empty. An empty cell is drawn with the picture editor's
                    ' NullText.
                    e.Value = _klantImage
                Case 1
                    e.Value = _ownerImage
                Case Else
                    e.Value = Nothing
            End Select
        End If
    End Sub

    Private Sub SearchLookUpEdit1View_DataSourceChanged(sender As Object, e As EventArgs) Handles SearchLookUpEdit1View.DataSourceChanged, GridView2.DataSourceChanged, GridView4.DataSourceChanged
        ' Used by three lookup views. Every column whose field name is not listed is hidden, and
        ' the listed ones are placed at indices 1 to 8 after the type icon column.
        Dim view As GridView = CType(sender, GridView)
        Dim typeKolom As GridColumn
        Dim pictureEdit As RepositoryItemPictureEdit
        For Each gc As GridColumn In view.Columns
            Select Case gc.FieldName
                Case "Code"
                    gc.Visible = True
                    gc.VisibleIndex = 1
                    gc.Caption = My.Resources.UIStrings.Code
                Case "Contactpersoon"
                    gc.Visible = True
                    gc.VisibleIndex = 2
                    gc.Caption = My.Resources.UIStrings.Contactpersoon
                Case "Bedrijfsnaam"
                    gc.Visible = True
                    gc.VisibleIndex = 3
                    gc.Caption = My.Resources.UIStrings.Bedrijfsnaam
                Case "Adres"
                    gc.Visible = True
                    gc.VisibleIndex = 4
                    gc.Caption = My.Resources.UIStrings.Adres
                Case "Postcode"
                    gc.Visible = True
                    gc.VisibleIndex = 5
                    gc.Caption = My.Resources.UIStrings.Postcode
                Case "Woonplaats"
                    gc.Visible = True
                    gc.VisibleIndex = 6
                    gc.Caption = My.Resources.UIStrings.Woonplaats
                Case "Email"
                    gc.Visible = True
                    gc.VisibleIndex = 7
                    gc.Caption = My.Resources.UIStrings.Email
                Case "KixCode"
                    gc.Visible = True
                    gc.VisibleIndex = 8
                    gc.Caption = My.Resources.UIStrings.KixCode
                    ' The KixCode cell is drawn with the font returned by DymoHelper.KixFont
                    ' instead of the grid's default font.
                    gc.AppearanceCell.Font = DymoHelper.KixFont()
                Case Else
                    gc.Visible = False
            End Select
        Next
        ' A new type column is built on every data-source change. On the next change the previous
        ' "cust" column matches no case above and is hidden, so only the newest one stays visible.
        typeKolom = New GridColumn()
        typeKolom.Caption = "#"
        pictureEdit = New RepositoryItemPictureEdit()
        pictureEdit.NullText = " "
        ' The 20-pixel width is passed through DrawingUtils.PixelsToScreen before it is applied,
        ' as are the other widths in this file.
        typeKolom.Width = DrawingUtils.PixelsToScreen(20)
        typeKolom.ColumnEdit = pictureEdit
        typeKolom.FieldName = "cust"
        typeKolom.Name = "Type"
        typeKolom.OptionsColumn.AllowEdit = False
        ' With an Object unbound type, the grid gets its cell values from CustomUnboundColumnData,
        ' which supplies the images for views that handle that event.
        typeKolom.UnboundType = UnboundColumnType.Object
        typeKolom.Visible = True
        typeKolom.VisibleIndex = 0
        ' Inserting at position 0 together with VisibleIndex 0 makes the icon the first column
        ' both in the collection and on screen.
        view.Columns.Insert(0, typeKolom)
    End Sub

#Region "Betalen"

    Private Sub GridViewBetalingen_FocusedRowChanged(sender As Object, e As EventArgs)
        ' Removal is re-enabled first, so focusing a row that is not a Betaling, or no row at all,
        ' leaves the Remove button enabled.
        GridControlBetalingen.EmbeddedNavigator.Buttons.Remove.Enabled = True
        Dim geselecteerdeBetaling = TryCast(GridViewBetalingen.GetFocusedRow(), Betaling)
        If geselecteerdeBetaling Is Nothing Then Return
        ' Payments with BetaaldViaReservering set cannot be removed from this grid. Every other
        ' payment keeps the button enabled.
        If geselecteerdeBetaling.BetaaldViaReservering.HasValue Then GridControlBetalingen.EmbeddedNavigator.Buttons.Remove.Enabled = False
    End Sub

#End Region

#Region "Historie"
    Private Sub GridViewHistorie_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridViewHistorie.CustomDrawCell
        ' Only the Status column gets its display text replaced. Two statuses use fixed Dutch text
        ' instead of resource strings.
        If e.Column.FieldName = "Status" Then
            Select Case CType(e.CellValue, ReserveringStatus)
                Case ReserveringStatus.Order
                    e.DisplayText = My.Resources.UIStrings.Order
                Case ReserveringStatus.Factuur
                    e.DisplayText = My.Resources.UIStrings.Factuur
                Case ReserveringStatus.GeannuleerdeFactuur
                    e.DisplayText = "Geannuleerde factuur"
                Case ReserveringStatus.GecrediteerdeFactuur
                    e.DisplayText = "Gecrediteerd"
                Case Else
                    ' Statuses without their own case get their text from
                    ' ExtionsionReserveringStatus.ToEnumString.
                    e.DisplayText = ExtionsionReserveringStatus.ToEnumString(CType(e.CellValue, ReserveringStatus))
            End Select
        End If
    End Sub

    Private Sub GridViewHistorie_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewHistorie.DataSourceChanged
        ' Known fields get a caption, width and order, and every other field is hidden. The gaps
        ' between the VisibleIndex values leave room but do not change the order.
        For Each gc As GridColumn In GridViewHistorie.Columns
            Select Case gc.FieldName
                Case "Status"
                    With gc
                        .VisibleIndex = 0
                        .AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                        .MinWidth = DrawingUtils.PixelsToScreen(80)
                        .Width = DrawingUtils.PixelsToScreen(80)
                        .Caption = My.Resources.UIStrings.Status
                    End With
                Case "Nummer"
                    With gc
                        .Width = DrawingUtils.PixelsToScreen(80)
                        .Caption = My.Resources.UIStrings.Nummer
                        .VisibleIndex = 4
                    End With
                Case "TotaalInclusiefBtw"
                    With gc
                        .VisibleIndex = 6
                        .Caption = My.Resources.UIStrings.TotaalInclBtw
                        .Width = DrawingUtils.PixelsToScreen(80)
                        ' Each amount column gets a fresh currency editor from
                        ' UIHelper.getCurrencyCalcEdit.
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit()
                    End With
                Case "TotaalBtw"
                    With gc
                        .VisibleIndex = 7
                        .Caption = My.Resources.UIStrings.TotaalBtw
                        .Width = DrawingUtils.PixelsToScreen(80)
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit()
                    End With
                Case "TotaalExclusiefBtw"
                    With gc
                        .VisibleIndex = 8
                        .Caption = My.Resources.UIStrings.TotaalExclBtw
                        .Width = DrawingUtils.PixelsToScreen(80)
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit()
                    End With
                Case "Betaald"
                    With gc
                        .VisibleIndex = 9
                        .Caption = My.Resources.UIStrings.Betaald
                        .Width = DrawingUtils.PixelsToScreen(80)
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit()
                    End With
                Case "Openstaand"
                    With gc
                        .VisibleIndex = 10
                        .Caption = My.Resources.UIStrings.Openstaand
                        .Width = DrawingUtils.PixelsToScreen(80)
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit()
                    End With
                Case "Datum"
                    With gc
                        .VisibleIndex = 11
                        .Caption = My.Resources.UIStrings.Datum
                        .Width = DrawingUtils.PixelsToScreen(80)
                    End With
                Case "Factuurdatum"
                    With gc
                        .VisibleIndex = 12
                        .Caption = My.Resources.UIStrings.Factuurdatum
                        .Width = DrawingUtils.PixelsToScreen(80)
                    End With
                Case "Vervaldatum"
                    With gc
                        .VisibleIndex = 15
                        .Caption = My.Resources.UIStrings.Vervaldatum
                        .Width = DrawingUtils.PixelsToScreen(80)
                    End With
                Case "Factuurnummer"
                    With gc
                        .VisibleIndex = 16
                        .Caption = My.Resources.UIStrings.Factuurnummer
                        .Width = DrawingUtils.PixelsToScreen(80)
                    End With
                Case Else
                    gc.Visible = False
            End Select
        Next
    End Sub

    Private Sub GridViewHistorie_KeyUp(sender As Object, e As KeyEventArgs) Handles GridViewHistorie.KeyUp
        ' Negative handles are not data rows, such as a group row, so Enter does nothing there.
        If GridViewHistorie.FocusedRowHandle < 0 Then Exit Sub
        If e.KeyCode = Keys.Return Then
            ' The cast requires the history grid to be bound to ReserveringenGroupedView items.
            Dim historieRij As ReserveringenGroupedView = CType(GridViewHistorie.GetRow(GridViewHistorie.FocusedRowHandle), ReserveringenGroupedView)
            ' Opens the selected order or invoice by its ID with the parent form as owner. The
            ' double-click handler below makes the same call.
            usrReservering.OpenItem(historieRij.ID, ParentForm, False)
        End If
    End Sub

    Private Sub GridViewHistorie_RowClick(sender As Object, e As RowClickEventArgs) Handles GridViewHistorie.RowClick
        ' Any click count above one opens the clicked row.
        If e.Clicks > 1 Then
            Dim historieRij As ReserveringenGroupedView = CType(GridViewHistorie.GetRow(e.RowHandle), ReserveringenGroupedView)
            usrReservering.OpenItem(historieRij.ID, ParentForm, False)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Auto-implemented. It is listed as the DisableNotify member of the reservation-list observer
    ''' interface only.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).DisableNotify

    Friend Property Accommodaties As BindingList(Of Accommodatie)
        Get
            Return _accommodaties
        End Get
        Set(value As BindingList(Of Accommodatie))
            _accommodaties = value
        End Set
    End Property

    Friend Property BlockedIds As List(Of Integer)
        Get
            ' Each read asks ReserveringLijstController again for the ids blocked in the
            ' reservation's date range, passing Vertrekdatum before Aankomstdatum. The result
            ' overwrites _blockedIds, so a value set through the setter lasts only until the next
            ' read.
            _blockedIds = ReserveringLijstController.GetBlockedIds(Controller.Reservering.Vertrekdatum, Controller.Reservering.Aankomstdatum)
            ' A new list is returned, so callers can change it without touching _blockedIds.
            Dim extended As New List(Of Integer)
            extended.AddRange(_blockedIds)
            For Each rr In Controller.Reservering.ReserveringRegel
                ' Accommodations already on this reservation's lines are added as blocked, so they
                ' cannot be picked for another line. An id found in both sources appears twice.
                If rr.Accommodatie.HasValue Then extended.Add(rr.Accommodatie.Value)
            Next
            Return extended
        End Get
        Set(value As List(Of Integer))
            _blockedIds = value
        End Set
    End Property

    ''' <summary>
    ''' Raised when the reservation list changes. Neither argument is read; both the history and the
    ''' key-plan tasks are simply reloaded.
    ''' </summary>
    Public Sub UpdateViewReserveringen(observable As List(Of ReserveringLijstItem), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).UpdateView
        HistorieReserveringenBijwerken()
        KeyplanTakenBijwerken()
    End Sub

    Private Sub FillHistorieView(lHistorieLijstReserveringen As List(Of ReserveringenGroupedView))
        ' Called from other threads as well. Invoke runs the same update on the UI thread and
        ' waits for it to finish.
        If InvokeRequired Then
            Invoke(Sub()
                       Try
                           gridHistorie.DataSource = lHistorieLijstReserveringen
                           tabPageFacturen.Text = String.Format(My.Resources.UIStrings.ExtraFacturenOrdersX0, lHistorieLijstReserveringen.Count)
                           ' Only rows with status Factuur count. If their open amounts add up to
                           ' anything other than zero, the tab is marked. For example, invoices
                           ' open for 50 and −50 sum to 0 and leave the tab unmarked, while a
                           ' single invoice open for −10 marks it.
                           If lHistorieLijstReserveringen.Where(Function(mvrItem) mvrItem.Status = ReserveringStatus.Factuur).Sum(Function(mvrItem) mvrItem.Openstaand) <> 0 Then
                               tabPageFacturen.ImageOptions.SvgImage = My.Resources.svgImages.sign_warning
                               tabPageFacturen.ImageOptions.SvgImageSize = New Size(16, 16)
                               tabPageFacturen.Appearance.Header.BackColor = Color.DarkRed
                               tabPageFacturen.Appearance.Header.ForeColor = Color.White
                               tabPageFacturen.Appearance.Header.FontStyleDelta = FontStyle.Bold
                           Else
                               tabPageFacturen.ImageOptions.SvgImage = Nothing
                               ' Reset returns the tab header's appearance to its defaults,
                               ' undoing the red, white and bold settings from an earlier warning.
                               tabPageFacturen.Appearance.Header.Reset()
                           End If
                       Catch ex As Exception
                           ' An exception during the UI-thread update ends it silently, so the
                           ' grid and tab may be left partly updated.
                           Return
                       End Try
                   End Sub)
        Else
            Try
                ' Same steps as the Invoke branch, run directly because the caller is already on
                ' the UI thread.
                gridHistorie.DataSource = lHistorieLijstReserveringen
                tabPageFacturen.Text = String.Format(My.Resources.UIStrings.ExtraFacturenOrdersX0, lHistorieLijstReserveringen.Count)
                If lHistorieLijstReserveringen.Where(Function(mvrItem) mvrItem.Status = ReserveringStatus.Factuur).Sum(Function(mvrItem) mvrItem.Openstaand) <> 0 Then
                    tabPageFacturen.ImageOptions.SvgImage = My.Resources.svgImages.sign_warning
                    tabPageFacturen.ImageOptions.SvgImageSize = New Size(16, 16)
                    tabPageFacturen.Appearance.Header.BackColor = Color.DarkRed
                    tabPageFacturen.Appearance.Header.ForeColor = Color.White
                    tabPageFacturen.Appearance.Header.FontStyleDelta = FontStyle.Bold
                Else
                    tabPageFacturen.ImageOptions.SvgImage = Nothing
                    tabPageFacturen.Appearance.Header.Reset()
                End If
            Catch ex As Exception
                Return
            End Try
        End If
    End Sub

#Region "Betaald"
    Private Sub GridViewBetalingen_RowCountChanged(sender As Object, e As EventArgs) Handles GridViewBetalingen.RowCountChanged
        ' Adding or removing a payment row outside a view update recalculates the paid amount.
        If Not varInViewupdate Then Controller.ReCalculateBetaald()
    End Sub
#End Region

    Private Sub gridReizigers_DataSourceChanged(sender As Object, e As EventArgs) Handles gridReizigers.DataSourceChanged
        ' Lays out the travellers grid. Known fields get a caption and order, and every other
        ' field is hidden.
        For Each gc As GridColumn In GridView1.Columns
            Select Case gc.FieldName
                Case "Accommodatie"
                    gc.Width = DrawingUtils.PixelsToScreen(100)
                    gc.Caption = My.Resources.UIStrings.Accommodatie
                    gc.VisibleIndex = 0
                Case "Aankomst"
                    gc.Width = DrawingUtils.PixelsToScreen(120)
                    gc.Caption = My.Resources.UIStrings.Aankomst
                    gc.VisibleIndex = 1
                Case "Vertrek"
                    gc.Width = DrawingUtils.PixelsToScreen(120)
                    gc.Caption = My.Resources.UIStrings.Vertrek
                    gc.VisibleIndex = 2
                Case "Naam"
                    gc.Width = DrawingUtils.PixelsToScreen(200)
                    gc.Caption = My.Resources.UIStrings.Naam
                    gc.VisibleIndex = 3
                Case "Geboortedatum"
                    gc.Width = DrawingUtils.PixelsToScreen(120)
                    gc.Caption = My.Resources.UIStrings.Geboortedatum
                    gc.VisibleIndex = 4
                Case "Geboortejaar"
                    gc.Width = DrawingUtils.PixelsToScreen(80)
                    gc.Caption = My.Resources.UIStrings.Geboortejaar
                    gc.VisibleIndex = 5
                    ' Geboortejaar is given a position and caption but stays hidden, so the user
                    ' can still show it from the column chooser.
                    gc.Visible = False
                Case "Email"
                    gc.Caption = My.Resources.UIStrings.Email
                    gc.VisibleIndex = 6
                Case "Adres"
                    gc.Caption = My.Resources.UIStrings.Adres
                    gc.VisibleIndex = 7
                Case "Postcode"
                    gc.Caption = My.Resources.UIStrings.Postcode
                    gc.VisibleIndex = 8
                Case "Plaats"
                    gc.Caption = My.Resources.UIStrings.Plaats
                    gc.VisibleIndex = 9
                Case "Kenteken"
                    gc.Caption = My.Resources.UIStrings.Kenteken
                    gc.VisibleIndex = 10
                Case "IdKaart"
                    gc.Caption = My.Resources.UIStrings.IdKaart
                    gc.VisibleIndex = 11
                Case Else
                    gc.Visible = False
            End Select

        Next
        ' The lookup by name decides whether the age column is added or reused. When a column
        ' named colLeeftijd already exists, it is only shown and resized again at position 12.
        If GridView1.Columns.ColumnByName("colLeeftijd") Is Nothing Then
            Dim gcLeeftijd As GridColumn = GridView1.Columns.AddField("Leeftijd")
            gcLeeftijd.Visible = True
            gcLeeftijd.Width = DrawingUtils.PixelsToScreen(80)
            ' As an unbound String column, Leeftijd gets its values from
            ' GridView1_CustomUnboundColumnData.
            gcLeeftijd.UnboundType = UnboundColumnType.String
            gcLeeftijd.Caption = My.Resources.UIStrings.Leeftijd
        Else
            GridView1.Columns.ColumnByName("colLeeftijd").Visible = True
            GridView1.Columns.ColumnByName("colLeeftijd").Width = DrawingUtils.PixelsToScreen(80)
            GridView1.Columns.ColumnByName("colLeeftijd").VisibleIndex = 12
        End If

    End Sub

    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
        ' Neither e.Column nor e.IsGetData is checked, so every unbound column in this view
        ' receives the traveller's Leeftijd. The cast requires rows to be ReserveringReiziger.
        e.Value = (CType(e.Row, ReserveringReiziger)).Leeftijd

    End Sub

End Class
