' Handles editing of a reservation by turning user edits into controller calls and reacting to
' model notifications. Most field handlers return early while varInViewupdate is set, so values
' written into editors during a view refresh are not sent back. Otherwise they pass the editor's
' value to a matching Wijzig method on Controller. Customer lookups go through a cache keyed by
' id, which serves both display text and customer changes, and a customer's alert is shown at most
' once per id. Delete keys and navigator Remove buttons on the grids go to removal helpers that do
' nothing while a cell editor is open, and ValidatePaymentStatus settles online payment statuses
' through a business controller taken from the shared container.
Imports DevExpress.XtraEditors
Imports Garrofen
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Unity

Partial Public Class usrReserveringEditor
    Inherits XtraUserControl
    Implements IObserver(Of Data.Models.Reservering, ViewUpdateArgs)
    Implements IObserver(Of List(Of Data.Models.Klant), ViewUpdateArgs)
    Implements IObserver(Of Data.Models.BtwPercentage, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)


    ''' <summary>
    ''' Settles online payment statuses older than 24 hours. First, each status whose Pending flag
    ''' is True or unset is checked again through the business controller; if that check succeeds, a
    ''' payment is recorded from the status and the reservation is read again. Second, when
    ''' OnlineBetalenDirectInBoekhouding is on, each successful status with no Betaling whose
    ''' BetalingNummer matches its OrderID gets a payment added the same way. Failures are caught
    ''' per status, so one failing status does not stop the loop from reaching the others.
    ''' </summary>
    Private Sub ValidatePaymentStatus(reservering As Data.Models.Reservering)
        ' The controller is resolved from the shared root container on each call, not kept in a
        ' field.
        Dim resolvedBusinessController = Garrofen.[Shared].Container.RootContainer.Resolve(Of Business.Interfaces.IReservationController)()

        If reservering.PaymentStatusses.Any Then
            ' GetValueOrDefault(True) treats a status with no Pending value as still pending, so
            ' it is checked as well.
            If reservering.PaymentStatusses.Any(Function(x) x.Pending.GetValueOrDefault(True)) Then
                For Each paymentStatus In reservering.PaymentStatusses.Where(Function(x) x.Pending.GetValueOrDefault(True))
                    ' Only statuses unchanged for more than a day are checked; for example, a
                    ' status last changed 30 hours ago qualifies, while one changed 10 hours ago
                    ' is skipped.
                    If paymentStatus.DatumtijdLaatstGewijzigd < DateTime.Now.AddHours(-24) Then
                        Try
                            ' RunSync blocks the calling UI thread until the asynchronous payment
                            ' check has finished.
                            Dim betaling = AsyncHelpers.RunSync(Function() resolvedBusinessController.CheckPaymentState(paymentStatus.OrderID))
                            If betaling.Success Then
                                Dim b = AsyncHelpers.RunSync(Function() resolvedBusinessController.AddBetalingFromPaymentStatus(Controller.Reservering.ID, paymentStatus.OrderID, paymentStatus.TransactionReference, paymentStatus.BetalingGateway))
                                ' Reading the reservation again after a payment is added refreshes
                                ' what the controller holds, so the views show the new Betaling.
                                Me.Controller.Read(reservering.ID)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End If
        End If

        If varInstellingen.OnlineBetalenDirectInBoekhouding Then
            For Each paymentStatus In reservering.PaymentStatusses
                If paymentStatus.Success Then
                    If paymentStatus.DatumtijdLaatstGewijzigd < DateTime.Now.AddHours(-24) Then
                        ' Matching OrderID against existing BetalingNummer values keeps an online
                        ' payment that is already recorded from being added a second time.
                        If Not reservering.Betaling.Where(Function(x) x.BetalingNummer = paymentStatus.OrderID).Any Then
                            Try
                                Dim b = AsyncHelpers.RunSync(Function() resolvedBusinessController.AddBetalingFromPaymentStatus(Controller.Reservering.ID, paymentStatus.OrderID, paymentStatus.TransactionReference, paymentStatus.BetalingGateway))
                                Me.Controller.Read(reservering.ID)
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                End If
            Next
        End If


    End Sub


    ''' <summary>
    ''' Refills the customer list after a customer notification. varInViewupdate stays raised during
    ''' the fill so the customer combo handlers ignore the programmatic change, and Finally lowers
    ''' it again even if FillKlanten throws.
    ''' </summary>
    Public Sub UpdateViewKlant(observable As List(Of Data.Models.Klant), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Data.Models.Klant), ViewUpdateArgs).UpdateView
        varInViewupdate = True
        Try
            FillKlanten()
        Finally
            varInViewupdate = False
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the BtwPercentage choices for the reservation-line grid on each notification; unlike
    ''' UpdateViewKlant, it does not raise varInViewupdate.
    ''' </summary>
    Public Sub UpdateViewBtwPercentages(ByVal observable As Global.Garrofen.Data.Models.BtwPercentage, ByVal viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Global.Garrofen.Data.Models.BtwPercentage, ViewUpdateArgs).UpdateView
        FillBtwPercentages(GridViewReserveringRegels)
    End Sub

    ''' <summary>
    ''' Shows the customer as "Code, name" when the value is a positive Integer id, shows empty text
    ''' for 0 or a negative id, and leaves the default text for any value that is not an Integer.
    ''' </summary>
    Private Sub edtFactuurNaar_CustomDisplayText(sender As Object, e As Controls.CustomDisplayTextEventArgs) Handles edtFactuurNaar.CustomDisplayText
        If TypeOf e.Value Is Integer Then
            Dim intVal As Integer = CInt(e.Value)
            If intVal > 0 Then
                Dim klant = GetKlantByID(intVal)
                e.DisplayText = $"{klant.Code}, {klant.BedrijfsnaamOrContactpersoon}"

            Else
                e.DisplayText = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Applies the same display rule as edtFactuurNaar to cmbAangebrachtDoor.
    ''' </summary>
    Private Sub cmbAangebrachtDoor_CustomDisplayText(sender As Object, e As Controls.CustomDisplayTextEventArgs) Handles cmbAangebrachtDoor.CustomDisplayText
        If TypeOf e.Value Is Integer Then
            Dim intVal As Integer = CInt(e.Value)
            If intVal > 0 Then
                Dim klant = GetKlantByID(intVal)
                e.DisplayText = $"{klant.Code}, {klant.BedrijfsnaamOrContactpersoon}"

            Else
                e.DisplayText = ""
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns a customer through the _foundKlanten cache. The first request for an id fetches it
    ''' from KlantLijstController and stores whatever comes back, and each later request for that id
    ''' returns the stored object without fetching again. Display handlers call this on every
    ''' repaint, so the cache keeps them from repeating lookups.
    ''' </summary>
    Private Function GetKlantByID(id As Integer) As Data.Models.Klant
        If Not _foundKlanten.ContainsKey(id) Then
            _foundKlanten.Add(id, KlantLijstController.GetById(id))
        End If

        Return _foundKlanten(id)
    End Function

    ''' <summary>
    ''' Works like the other customer display handlers but formats only once the combo has a data
    ''' source, so the default text stays until the list is filled.
    ''' </summary>
    Private Sub cmbKlant_CustomDisplayText(sender As Object, e As Controls.CustomDisplayTextEventArgs) Handles cmbKlant.CustomDisplayText
        If TypeOf e.Value Is Integer Then
            If cmbKlant.Properties.DataSource IsNot Nothing Then
                Dim intVal As Integer = CInt(e.Value)
                If intVal > 0 Then
                    Dim klant = GetKlantByID(intVal)
                    e.DisplayText = $"{klant.Code}, {klant.BedrijfsnaamOrContactpersoon}"

                Else
                    e.DisplayText = ""
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends the checked arrangement items to the controller. It does nothing during a view update
    ''' or while _disableArrangementCombo is set, so programmatic check changes are not sent back.
    ''' The wait cursor is restored in Finally even if WijzigArrangement throws.
    ''' </summary>
    Private Sub ArrangementEditValueChanged()

        If varInViewupdate OrElse _disableArrangementCombo Then Return
        Dim originalCursor As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor

            ' Only items in the Checked state are collected; unchecked and indeterminate items are
            ' left out, so an empty list is sent when nothing is checked.
            Dim toegenomenArrangementen = ArrangementenCombo.Properties.Items.Where(Function(c) c.CheckState = CheckState.Checked)
            Dim arr As New List(Of ArrangementAccommodatie)
            For Each item In toegenomenArrangementen
                arr.Add(item.Value)
            Next


            Controller.WijzigArrangement(arr)
        Finally
            Cursor.Current = originalCursor
        End Try

    End Sub

    Private Sub cmbKlant_ValueChanged(sender As Object, e As EventArgs) Handles cmbKlant.EditValueChanged
        If varInViewupdate Then
            Return
        End If

        ' A JournaalpostId means the reservation already has an accounting entry. The message asks
        ' the user to change the customer in the accounting by hand as well, and the change then
        ' goes ahead anyway.
        If Controller.Reservering.JournaalpostId.HasValue Then
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Let op, wijzig het klantnummer ook handmatig in de boekhouding bij de klant/factuur en betalingen.", "Let op", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Dim klant = GetKlantByID(CType(e, DevExpress.XtraEditors.Controls.ChangingEventArgs).NewValue)

        ' The customer is applied before its alert is shown, so the reservation already holds the
        ' new customer while the alert is open.
        Controller.WijzigKlant(klant, True)
        AlertKlant(klant)
    End Sub

    ''' <summary>
    ''' Shows a customer's alert text in a message box at most once per customer id. The id is added
    ''' to alertshown after the message is shown, and a Nothing customer or a blank alert shows
    ''' nothing.
    ''' </summary>
    Private Sub AlertKlant(klant As Data.Models.Klant)
        If klant IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(klant.Alert) Then
            If alertshown.Contains(klant.ID) Then
                Return
            End If

            DevExpress.XtraEditors.XtraMessageBox.Show(Me, klant.Alert, $"Let op! {klant.Contactpersoon}", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            alertshown.Add(klant.ID)
        End If
    End Sub

    Private Sub txtVrijveld1_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld1.EditValueChanged
        If varInViewupdate Then Return

        ' Each free-field handler from here on sends its editor's text to the matching controller
        ' method, skipping during view updates.
        Controller.WijzigVrijveld1(CStr(txtVrijveld1.EditValue))
    End Sub

    Private Sub txtVrijveld2_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld2.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigVrijveld2(CStr(txtVrijveld2.EditValue))
    End Sub

    Private Sub txtVrijveld3_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld3.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigVrijveld3(CStr(txtVrijveld3.EditValue))
    End Sub

    Private Sub txtVrijveld4_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld4.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigVrijveld4(CStr(txtVrijveld4.EditValue))
    End Sub

    Private Sub txtVrijveld5_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld5.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigVrijveld5(CStr(txtVrijveld5.EditValue))
    End Sub

    Private Sub cmbBron_EditValueChanged(sender As Object, e As EventArgs) Handles cmbBron.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigBron(CStr(cmbBron.EditValue))
    End Sub

    Private Sub txtExtResNr_EditValueChanged(sender As Object, e As EventArgs) Handles txtExtResNr.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigExternReserveringsnummer(CStr(txtExtResNr.EditValue))
    End Sub

    Private Sub txtEigenKenmerk_EditValueChanged(sender As Object, e As EventArgs) Handles txtEigenKenmerk.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigEigenKenmerk(CStr(txtEigenKenmerk.EditValue))
    End Sub

    Private Sub txtVlag_EditValueChanged(sender As Object, e As EventArgs) Handles txtVlag.EditValueChanged

        If varInViewupdate Then Return

        ' An empty flag editor clears the flag with Nothing, because CInt would turn Nothing into
        ' 0.
        If txtVlag.EditValue Is Nothing Then
            Controller.WijzigVlag(Nothing)
        Else
            Controller.WijzigVlag(CInt(txtVlag.EditValue))
        End If
    End Sub

    Private Sub txtKleur_EditValueChanged(sender As Object, e As EventArgs) Handles txtKleur.EditValueChanged
        If varInViewupdate Then Return

        ' CInt turns an empty colour editor into 0 instead of clearing the colour.
        Controller.WijzigKleur(CInt(txtKleur.EditValue))
    End Sub

    Private Sub cmbVervaldatum_ValueChanged(sender As Object, e As EventArgs) Handles cmbVervaldatum.DateTimeChanged
        If varInViewupdate Then Return

        ' Each date handler sends the editor's DateTime to the controller after converting it with
        ' CastToNullableOfDate.
        Controller.WijzigVervalDatum(cmbVervaldatum.DateTime.CastToNullableOfDate)
    End Sub

    Private Sub txtVervalOptie_EditValueChanged(sender As Object, e As EventArgs) Handles txtVervalOptie.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigVervalOptie(txtVervalOptie.DateTime.CastToNullableOfDate)
    End Sub

    Private Sub cmbDatum_ValueChanged(sender As Object, e As EventArgs) Handles cmbFactuurDatum.DateTimeChanged
        If varInViewupdate Then Return

        Controller.WijzigFactuurDatum(cmbFactuurDatum.DateTime.CastToNullableOfDate)
    End Sub

    Private Sub txtDatum_EditValueChanged(sender As Object, e As EventArgs) Handles txtDatum.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigDatum(txtDatum.DateTime.CastToNullableOfDate)
    End Sub

    Private Sub cmbAanbetaling_DateTimeChanged(sender As Object, e As EventArgs) Handles cmbAanbetaling.DateTimeChanged
        If varInViewupdate Then Return

        Controller.WijzigAanbetalingDatum(cmbAanbetaling.DateTime.CastToNullableOfDate)
    End Sub

    Private Sub cmbBetalenVoor_DateTimeChanged(sender As Object, e As EventArgs) Handles cmbBetalenVoor.DateTimeChanged
        If varInViewupdate Then Return

        Controller.WijzigBetalenVoorDatum(cmbBetalenVoor.DateTime.CastToNullableOfDate)
    End Sub

    ''' <summary>
    ''' Bound to TextChanged, so it runs on every keystroke. Text that CInt cannot convert raises an
    ''' exception, and the message is shown instead of leaving the handler. The guard sits inside
    ''' the Try block; returning there just ends the handler.
    ''' </summary>
    Private Sub txtAantalPersonen_ValueChanged(sender As Object, e As EventArgs) Handles txtAantalpersonen.TextChanged
        Try
            If varInViewupdate Then Return

            Controller.WijzigAantalVolwassen(CInt(txtAantalpersonen.EditValue), False)
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub txtKindAantal_EditValueChanged(sender As Object, e As EventArgs) Handles txtKindAantal.EditValueChanged
        If varInViewupdate Then Return

        ' The nullable cast lets an empty child or baby count reach the controller as Nothing
        ' rather than 0.
        Controller.WijzigAantalKind(CType(txtKindAantal.EditValue, Integer?), False)
    End Sub

    Private Sub txtBabyAantal_EditValueChanged(sender As Object, e As EventArgs) Handles txtBabyAantal.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigAantalBaby(CType(txtBabyAantal.EditValue, Integer?), False)
    End Sub

    Private Sub cmbVertrekdatum_ValueChanged(sender As Object, e As EventArgs) Handles cmbVertrekdatum.DateTimeChanged
        If varInViewupdate Then Return

        Controller.WijzigVertrekDatumMetTijd(CType(cmbVertrekdatum.EditValue, Date))
        ' ShowChooseRateplanIfNeeded runs only after the controller has the new departure date and
        ' time.
        ShowChooseRateplanIfNeeded(True, False)
    End Sub

    Private Sub txtFactuurnummer_EditValueChanged(sender As Object, e As EventArgs) Handles txtFactuurnummer.EditValueChanged
        If varInViewupdate Then Return

        ' A value beyond the Integer range makes CInt throw OverflowException. The editor is then
        ' set to Integer.MaxValue, which raises EditValueChanged again and sends that value; for
        ' example, 3000000000 becomes 2147483647.
        Try
            Controller.WijzigFactuurnummer(CInt(txtFactuurnummer.EditValue))
        Catch ex As OverflowException
            txtFactuurnummer.EditValue = Integer.MaxValue
        End Try

    End Sub

    Private Sub txtReserveringnummer_EditValueChanged(sender As Object, e As EventArgs) Handles txtReserveringnummer.EditValueChanged
        If varInViewupdate Then Return

        ' Any failure here, not only an overflow, sets the editor to Integer.MaxValue, which runs
        ' this handler again with that value.
        Try
            Controller.WijzigReserveringsnummer(CInt(txtReserveringnummer.EditValue))
        Catch ex As Exception
            txtReserveringnummer.EditValue = Integer.MaxValue
        End Try

    End Sub

    Private Sub txtProvisiePerc_EditValueChanged(sender As Object, e As EventArgs) Handles txtProvisiePerc.EditValueChanged
        If varInViewupdate Then Return

        ' The provisie percentage, deposit amount and provisie amount are sent as Decimal?, so an
        ' empty editor reaches the controller as Nothing.
        Controller.WijzigProvisiePercentage(CType(txtProvisiePerc.EditValue, Decimal?))
    End Sub

    Private Sub cmbAanbetalingBedrag_EditValueChanged(sender As Object, e As EventArgs) Handles cmbAanbetalingBedrag.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigAanbetalingBedrag(CType(cmbAanbetalingBedrag.EditValue, Decimal?))
    End Sub

    Private Sub txtProvisieBedr_EditValueChanged(sender As Object, e As EventArgs) Handles txtProvisieBedr.EditValueChanged
        If varInViewupdate Then Return

        Controller.WijzigProvisieBedrag(CType(txtProvisieBedr.EditValue, Decimal?))
    End Sub

    Private Sub cmbAankomstdatum_ValueChanged(sender As Object, e As EventArgs) Handles cmbAankomstdatum.DateTimeChanged
        If varInViewupdate Then Return
        ' The date change and the rate plan step share one Try block, so an exception from either
        ' is shown under the localized date-change error caption instead of leaving the handler.
        Try
            Controller.WijzigAankomstDatumMetTijd(CType(cmbAankomstdatum.EditValue, Date))
            ShowChooseRateplanIfNeeded(True, False)
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijWijzigenVanDeDatum, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Bound to ContentChanged despite its name. It sends the whole document as RTF, and only when
    ''' the control reports its content as Modified.
    ''' </summary>
    Private Sub txtMemo_LinkClicked(sender As Object, e As EventArgs) Handles txtMemo.ContentChanged
        If varInViewupdate Then Return
        If txtMemo.Modified Then
            Controller.WijzigMemo(txtMemo.RtfText)
        End If
    End Sub

    Private Sub txtMemoIntern_LinkClicked(sender As Object, e As EventArgs) Handles txtMemoIntern.ContentChanged
        If varInViewupdate Then Return

        If txtMemoIntern.Modified Then
            Controller.WijzigMemoIntern(txtMemoIntern.RtfText)
        End If
    End Sub

    ''' <summary>
    ''' Delete in gridReizigers removes the selected rows and marks the key as handled, so the grid
    ''' does not process it further.
    ''' </summary>
    Private Sub gridReizigers_ProcessGridKey(sender As Object, e As KeyEventArgs) Handles gridReizigers.ProcessGridKey
        If e.KeyCode <> Keys.Delete Then Return

        RemoveSelectedReizigers()
        e.Handled = True
    End Sub

    Private Sub gridReizigers_EmbeddedNavigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs)
        If e.Button.ButtonType <> NavigatorButtonType.Remove Then Return

        RemoveSelectedReizigers()
        e.Handled = True
    End Sub


    ''' <summary>
    ''' Removes the rows selected in GridView1 through Controller.RemoveReiziger. Without the
    ''' Planbord.Reserveringen.Reizigers.Verwijderen right, the exception is not caught here and
    ''' goes to the calling event handler.
    ''' </summary>
    Private Sub RemoveSelectedReizigers()

        If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Reizigers.Verwijderen") Then
            Throw New Exception("U heeft geen rechten om reizigers te verwijderen.")
        End If


        ' While a cell editor is open, nothing is removed, so Delete acts on the cell's text.
        If GridView1.ActiveEditor IsNot Nothing Then Return

        Dim rowObject As Data.Models.Betaling = TryCast(GridView1.GetFocusedRow(), Data.Models.Betaling)
        If rowObject IsNot Nothing Then
            If rowObject.BetaaldViaReservering.HasValue Then
                Return
            End If
        End If

        Dim selectedRows = GridView1.GetSelectedRows()
        For Each selectedRowHandler In selectedRows
            ' ViewRowHandleToDataSourceIndex turns a view row handle into the row's position in
            ' the bound list, so sorting or filtering in the grid does not change which item is
            ' passed.
            Controller.RemoveReiziger(GridView1.ViewRowHandleToDataSourceIndex(selectedRowHandler))
        Next

    End Sub


    Private Sub GridControlBetalingen_ProcessGridKey(sender As Object, e As KeyEventArgs) Handles GridControlBetalingen.ProcessGridKey
        If e.KeyCode <> Keys.Delete Then Return

        ' Unlike the travellers grid, this handler leaves e.Handled unchanged.
        RemoveSelectedBetalingen()
    End Sub

    Private Sub GridControlBetalingen_EmbeddedNavigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs)
        If e.Button.ButtonType <> NavigatorButtonType.Remove Then Return

        RemoveSelectedBetalingen()
    End Sub


    ''' <summary>
    ''' Removes the selected payment rows through Controller.RemoveBetaling. Both a missing
    ''' Planbord.Reserveringen.Betalingen.Verwijderen right and any removal error end in a message
    ''' box instead of propagating.
    ''' </summary>
    Private Sub RemoveSelectedBetalingen()
        Try

            If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Betalingen.Verwijderen") Then
                Throw New Exception("U heeft geen rechten om betalingen te verwijderen.")
            End If

            If GridViewBetalingen.ActiveEditor IsNot Nothing Then Return

            ' Only the focused row is tested: if it has a BetaaldViaReservering value, none of the
            ' selected rows are removed.
            Dim rowObject As Data.Models.Betaling = TryCast(GridViewBetalingen.GetFocusedRow(), Data.Models.Betaling)
            If rowObject IsNot Nothing Then
                If rowObject.BetaaldViaReservering.HasValue Then
                    Return
                End If
            End If

            Dim selectedRows = GridViewBetalingen.GetSelectedRows()

            For Each selectedRowHandler In selectedRows
                Controller.RemoveBetaling(GridViewBetalingen.ViewRowHandleToDataSourceIndex(selectedRowHandler))
            Next

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected informational lines from whichever view of GridControlInformational has
    ''' focus. Each row object is located with IndexOf in
    ''' Controller.Reservering.InformationalReservationLines, so the index comes from the model list
    ''' rather than the grid position. Returns True after the loop and False while an editor is
    ''' open. An exception ends the function with no Return, so it yields the default False.
    ''' </summary>
    Private Function RemoveInformationalSelectedRows() As Boolean
        Try
            Dim v As DevExpress.XtraGrid.Views.Grid.GridView = GridControlInformational.FocusedView
            If v.ActiveEditor IsNot Nothing Then Return False

            Dim selectedRows = v.GetSelectedRows()

            For Each selectedRowHandler In selectedRows
                Dim rowObject As Data.Models.InformationalReservationLine = TryCast(v.GetRow(selectedRowHandler), Data.Models.InformationalReservationLine)

                Controller.RemoveInformationalLine(Controller.Reservering.InformationalReservationLines.IndexOf(rowObject))
            Next
            Return True
        Catch ex As Exception
            ' Geen handlers, geen zaak
        End Try
    End Function

    ''' <summary>
    ''' Works the same way for reservation lines: it finds each selected row object in
    ''' Controller.Reservering.ReserveringRegel and removes it by that index, returning False while
    ''' an editor is open or after an exception.
    ''' </summary>
    Private Function RemoveSelectedRows() As Boolean
        Try
            Dim v As DevExpress.XtraGrid.Views.Grid.GridView = GridControlReserveringRegels.FocusedView
            If v.ActiveEditor IsNot Nothing Then Return False

            Dim selectedRows = v.GetSelectedRows()

            For Each selectedRowHandler In selectedRows
                Dim rowObject As Data.Models.ReserveringRegel = TryCast(v.GetRow(selectedRowHandler), Data.Models.ReserveringRegel)

                Controller.RemoveReserveringRegel(Controller.Reservering.ReserveringRegel.IndexOf(rowObject))
            Next
            Return True
        Catch ex As Exception
            ' Geen handlers, geen zaak
        End Try
    End Function
    ''' <summary>
    '''     Handles remove records.
    ''' </summary>
    ''' <param name="sender">   Source of the event. </param>
    ''' <param name="e">        Event information to send to registered event handlers. </param>
    Private Sub GridControlReserveringRegels_ProcessGridKey(sender As Object, e As KeyEventArgs) Handles GridControlReserveringRegels.ProcessGridKey

        If e.KeyCode <> Keys.Delete Then Return

        ' e.Handled takes the helper's result. When an editor is open, the result is False, so the
        ' Delete key still reaches the editor.
        e.Handled = RemoveSelectedRows()

    End Sub

    Private Sub gridControl1_EmbeddedNavigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs)
        If e.Button.ButtonType <> NavigatorButtonType.Remove Then Return

        ' When the helper returns False, the Remove click is not marked as handled, so the
        ' navigator's default action is not suppressed.
        e.Handled = RemoveSelectedRows()
    End Sub

    Private Sub GridControlInformational_ProcessGridKey(sender As Object, e As KeyEventArgs) Handles GridControlInformational.ProcessGridKey
        If e.KeyCode <> Keys.Delete Then Return
        ' Delete in the informational grid follows the same Handled rule as the reservation-line
        ' grid.
        e.Handled = RemoveInformationalSelectedRows()
    End Sub

    Private Sub GridControlInformational_EmbeddedNavigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs)
        If e.Button.ButtonType <> NavigatorButtonType.Remove Then Return
        ' Navigator Remove on the informational grid uses the same helper and the same Handled
        ' rule.
        e.Handled = RemoveInformationalSelectedRows()
    End Sub

End Class
