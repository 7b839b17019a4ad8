' Option Compare Text makes every string comparison in this file case-insensitive, including the
' grid column FieldName checks. The code is part of the reservation editor control and mostly
' forwards edits from its editors, lookups and check boxes to Controller, which holds the
' Reservering being edited. Most change handlers act only while varInViewupdate is False, so
' values written into the editors while that flag is set are not sent back to Controller.
' EditReizigers runs the travellers dialog, applies changed counts first, then hands over the
' traveller list and triggers a recalculation when the list changed. The remaining handlers build
' grid display values, open related customers or tour operators, and load the history or online
' payments when their tab is selected.
Option Compare Text

Imports System.ComponentModel
Imports System.Linq
Imports System.Windows.Forms
Imports AtLeisureClasses
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Utils
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraLayout
Imports DevExpress.XtraTab
Imports Garrofen.Business
Imports Garrofen.ReserveringsProgramma.ReserveringPrice

Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Reservering, ViewUpdateArgs), IObserver(Of List(Of Klant), ViewUpdateArgs), IObserver(Of BtwPercentage, ViewUpdateArgs), IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    ''' <summary>
    ''' Opens frmReizigers for the current reservation. On OK it sends Controller only the counts
    ''' that differ, then the traveller list, then recalculates if needed. Any exception is shown to
    ''' the user in a message box.
    ''' </summary>
    Public Sub EditReizigers()

        Try
            Dim i As Integer

            ' Selects the accommodation lines that carry an accommodation ID, are of kind
            ' Accommodatie and are not hidden on print.
            Dim accomRegels As IEnumerable(Of ReserveringRegel) = Controller.Reservering.ReserveringRegel.Where(Function(r) r.Accommodatie.HasValue AndAlso r.RegelSoort = RegelSoort.Accommodatie AndAlso Not r.HideOnPrint)
            Dim accom As New List(Of AccommodatieMetAankomstVertrek)

            For Each regel In accomRegels
                ' Pairs each selected line with its accommodation from _accommodaties, using the
                ' line's cost period as arrival and departure. Accommodatie is Nothing when no
                ' accommodation with that ID is loaded.
                accom.Add(New AccommodatieMetAankomstVertrek With {
                    .Accommodatie = _accommodaties.Where(Function(a) a.ID = regel.Accommodatie).FirstOrDefault,
                    .Aankomst = regel.KostenVanaf,
                    .Vertrek = regel.KostenTotEnMet
                 })
            Next

            ' Fingerprints each traveller before the dialog by hashing birth date, accommodation
            ' and ID. After the dialog, a traveller with a changed birth date or accommodation
            ' yields a different value.
            Dim currentReizigers As List(Of Integer) = (From r In Controller.Reservering.ReserveringReiziger Select Hash = (r.Geboortedatum, r.Accommodatie, r.ID).GetHashCode).ToList

            Using frm As New frmReizigers(Controller) With {.StartPosition = FormStartPosition.CenterParent}
                ' Sizes the dialog 100 screen-scaled pixels smaller than the parent form in both
                ' directions.
                frm.Width = Me.ParentForm.Width - DrawingUtils.PixelsToScreen(100)
                frm.Height = Me.ParentForm.Height - DrawingUtils.PixelsToScreen(100)
                frm.StartPosition = FormStartPosition.CenterParent
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    ' Each count is sent only when it differs from the reservation, always with
                    ' False as second argument. An empty editor converts to 0 through CInt.
                    If Controller.Reservering.Volwassen <> CInt(frm.txtAantalpersonen.EditValue) Then
                        Controller.WijzigAantalVolwassen(CInt(frm.txtAantalpersonen.EditValue), False)
                    End If
                    If Controller.Reservering.Kind <> CInt(frm.txtKindAantal.EditValue) Then
                        Controller.WijzigAantalKind(CInt(frm.txtKindAantal.EditValue), False)
                    End If
                    If Controller.Reservering.Jongeren <> CInt(frm.txtJongereAantal.EditValue) Then
                        Controller.WijzigJongeren(CInt(frm.txtJongereAantal.EditValue), False)
                    End If
                    If Controller.Reservering.Baby <> CInt(frm.txtBabyAantal.EditValue) Then
                        Controller.WijzigAantalBaby(CInt(frm.txtBabyAantal.EditValue), False)
                    End If
                    If Controller.Reservering.Senior <> CInt(frm.txtSeniorAantal.EditValue) Then
                        Controller.WijzigAantalSenior(CInt(frm.txtSeniorAantal.EditValue), False)
                    End If

                    ' Fingerprints the dialog's traveller list the same way, so it can be compared
                    ' with the earlier snapshot.
                    Dim newReizigers As List(Of Integer) = (From r In frm.Reizigers Select Hash = (r.Geboortedatum, r.Accommodatie, r.ID).GetHashCode).ToList

                    ' Recalculation is needed when the dialog asks for it, the counts differ, or
                    ' either list holds a fingerprint the other lacks. Example: before [A,B],
                    ' after [A,C] gives the same count, but B is missing from the new list, so the
                    ' result is True. A mere reordering such as [B,A] gives False.
                    Dim herbereken As Boolean =
                        frm.Herbereken OrElse
                        currentReizigers.Count <> newReizigers.Count OrElse
                        (currentReizigers.Except(newReizigers).Count > 0 OrElse newReizigers.Except(currentReizigers).Count > 0)

                    ' The flag goes to SetReizigers and also decides the explicit Herberekenen
                    ' call that follows.
                    Controller.SetReizigers(frm.Reizigers, herbereken)

                    If herbereken Then
                        Controller.Herberekenen()
                    End If

                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by three customer lookups and acts only on the left button. With a value it opens
    ''' that customer for editing and applies any saved change. Without a value it creates a new
    ''' customer. Exceptions are swallowed.
    ''' </summary>
    Private Sub cmbKlant_Properties_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles cmbKlant.ButtonClick,
                                                                                                       edtFactuurNaar.ButtonClick,
                                                                                                       cmbAangebrachtDoor.ButtonClick
        Try
            If e.Button.IsLeft Then
                Dim lookup As SearchLookUpEdit = DirectCast(sender, SearchLookUpEdit)
                With lookup
                    If .EditValue IsNot Nothing Then
                        ' The ID used for the snapshot and the reload comes from cmbKlant,
                        ' whatever the sender. OpenItem receives the sender's own EditValue.
                        Dim id As Integer = cmbKlant.EditValue
                        Dim k As Klant = GetKlantByID(id)

                        ' Language and last-modified time are captured before editing, so the
                        ' reloaded customer can be compared with them.
                        Dim currentTaal = k.Taal
                        Dim currentDatumtijd As Date? = k.DatumtijdLaatstGewijzigd

                        usrKlant.OpenItem(lookup.EditValue, True)

                        ' The reload, cache removal, list notification and reservation update
                        ' happen only when the reservation is not Geblokkeerd.
                        If Not Controller.Reservering.Geblokkeerd Then
                            cmbKlant.Properties.DataSource = _GarrofenServerModeSource
                            _foundKlanten.Remove(id)
                            Using KlantController As New KlantBeheerController
                                ' Fetches a fresh copy so the comparison below sees what was
                                ' actually saved. The fetched customer is also broadcast to the
                                ' customer list as an update.
                                k = KlantBeheerController.FetchByID(id)
                            End Using
                            KlantLijstController.InstanceGet.Notify(k, CrudActie.Update)

                            ' A change is detected only through the timestamp. If either value is
                            ' Nothing, the lifted comparison yields Nothing, which If treats as
                            ' False, so no update is applied.
                            If currentDatumtijd <> k.DatumtijdLaatstGewijzigd Then
                                If sender Is cmbKlant Then
                                    ' For the main customer lookup, the second argument is True
                                    ' only when the language changed. Every other sender sets the
                                    ' invoice customer instead.
                                    Controller.WijzigKlant(k, Not currentTaal = k.Taal)
                                Else
                                    Controller.WijzigFactuurKlant(k.ID)
                                End If
                            End If
                        End If
                    Else
                        ' A new customer is applied only when the form returns a Klant with a
                        ' positive ID. A cancelled or unsaved form leaves the reservation
                        ' unchanged.
                        Using frm As New frmKlant With {.StartPosition = FormStartPosition.CenterParent}
                            frm.Create(KlantType.Klant)
                            frm.ShowDialog(Me)
                            If frm.Klant IsNot Nothing AndAlso frm.Klant.ID > 0 Then
                                If sender Is cmbKlant Then
                                    Controller.WijzigKlant(frm.Klant, True)
                                Else
                                    Controller.WijzigFactuurKlant(frm.Klant.ID)
                                End If
                            End If
                        End Using
                    End If
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns the numeric CrudActie in the Actie column into localized text. Values not listed keep
    ''' the grid's default display text.
    ''' </summary>
    Private Sub gridViewAudit_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles ItemsView1.CustomColumnDisplayText
        If e.Column.FieldName = "Actie" Then
            Select Case CType(e.Value, CrudActie)
                Case CrudActie.None
                    e.DisplayText = ""
                Case CrudActie.Read
                    e.DisplayText = My.Resources.UIStrings.Lezen
                Case CrudActie.Update
                    e.DisplayText = My.Resources.UIStrings.GewijzigdZonderSterretjes
                Case CrudActie.Verwijderen
                    e.DisplayText = My.Resources.UIStrings.Verwijderd
                Case CrudActie.Aanmaken
                    e.DisplayText = My.Resources.UIStrings.Aangemaakt
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs on every data-source change, so the columns present after the change get a fixed order.
    ''' Known fields are placed 0 to 5, Amount and the timestamp get captions and editors, and every
    ''' other column is hidden. Column widths are fitted afterwards.
    ''' </summary>
    Private Sub GridViewOnlinePayments_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewOnlinePayments.DataSourceChanged
        For Each col As GridColumn In GridViewOnlinePayments.Columns
            Select Case col.FieldName
                Case "PaymentId"
                    col.VisibleIndex = 0
                Case "Success"
                    col.VisibleIndex = 1
                Case "Pending"
                    col.VisibleIndex = 2
                Case "Amount"
                    col.VisibleIndex = 3
                    col.Caption = My.Resources.UIStrings.Bedrag
                    col.ColumnEdit = UIHelper.getCurrencyCalcEdit
                Case "DatumtijdLaatstGewijzigd"
                    col.VisibleIndex = 4
                    col.Caption = My.Resources.UIStrings.Datum1
                    col.ColumnEdit = UIHelper.GetDateEdit
                Case "PaymentError"
                    col.VisibleIndex = 5
                Case Else
                    col.Visible = False
            End Select
        Next
        GridViewOnlinePayments.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Opens the selected tour operator on a left click. Nothing happens when the lookup is empty.
    ''' </summary>
    Private Sub cmbTouroperator_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles cmbTouroperator.ButtonClick
        If e.Button.IsLeft Then
            Dim lookup As SearchLookUpEdit = DirectCast(sender, SearchLookUpEdit)
            With lookup
                If .EditValue IsNot Nothing Then
                    usrTouroperators.OpenItem(CInt(lookup.EditValue))
                End If
            End With
        End If
    End Sub

    Private Sub cmbTouroperator_EditValueChanged(sender As Object, e As EventArgs) Handles cmbTouroperator.EditValueChanged
        If Not varInViewupdate Then
            If cmbTouroperator.EditValue Is Nothing Then
                ' The null is explicitly typed, so Controller receives an empty Integer? rather
                ' than 0.
                Controller.WijzigTouroperator(CType(Nothing, Integer?))
            Else
                Controller.WijzigTouroperator(CInt(cmbTouroperator.EditValue))
            End If

        End If
    End Sub

    ''' <summary>
    ''' An empty editor clears the percentage; otherwise the value is converted with CDec.
    ''' </summary>
    Private Sub txtTouroperatorProvisiePercentage_EditValueChanged(sender As Object, e As EventArgs) Handles txtTouroperatorProvisiePercentage.EditValueChanged
        If Not varInViewupdate Then
            If txtTouroperatorProvisiePercentage.EditValue Is Nothing Then
                Controller.WijzigTouroperatorProvisiePercentage(Nothing)
            Else
                Controller.WijzigTouroperatorProvisiePercentage(CDec(txtTouroperatorProvisiePercentage.EditValue))
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the percentage: an empty editor clears the commission amount.
    ''' </summary>
    Private Sub txtTouroperatorProvisieBedrag_EditValueChanged(sender As Object, e As EventArgs) Handles txtTouroperatorProvisieBedrag.EditValueChanged
        If Not varInViewupdate Then
            If txtTouroperatorProvisieBedrag.EditValue Is Nothing Then
                Controller.WijzigTouroperatorProvisieBedrag(Nothing)
            Else
                Controller.WijzigTouroperatorProvisieBedrag(CDec(txtTouroperatorProvisieBedrag.EditValue))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the code column of the informational grid with the combo item whose Id equals the
    ''' line's Extrakosten and whose Soort equals its RegelSoort. Without Extrakosten the ID stays
    ''' 0, and items with Id 0 are skipped, so the cell stays unset.
    ''' </summary>
    Private Sub GridViewInformational_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridViewInformational.CustomUnboundColumnData
        If _objectenCombo IsNot Nothing AndAlso _objectenCombo.DataSource IsNot Nothing Then
            If e.Column.FieldName = CustomCodeColumn AndAlso e.IsGetData Then
                Dim regel As InformationalReservationLine = DirectCast(e.Row, InformationalReservationLine)
                Dim id As Integer

                If regel.Extrakosten IsNot Nothing Then id = regel.Extrakosten

                For Each item In CType(_objectenCombo.DataSource, List(Of ReserveringComboItem))
                    If item.Id <> 0 AndAlso item.Id = id AndAlso item.Soort = regel.RegelSoort Then
                        e.Value = item
                        Return
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Serves both the main and the subline grids. ToegepasteActies shows the applied action IDs
    ''' joined by commas, for example actions 3 and 7 give "3,7".
    ''' </summary>
    Private Sub GridViewReserveringRegels_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridViewReserveringRegels.CustomUnboundColumnData, GridViewSubregels.CustomUnboundColumnData
        If e.Column.FieldName = "ToegepasteActies" AndAlso e.IsGetData Then
            Dim regel As ReserveringRegel = DirectCast(e.Row, ReserveringRegel)
            e.Value = String.Join(",", (From a In regel.Acties Select a.ActieID).ToList)
        Else
            If _objectenCombo IsNot Nothing AndAlso _objectenCombo.DataSource IsNot Nothing Then
                If e.Column.FieldName = CustomCodeColumn AndAlso e.IsGetData Then
                    Dim regel As ReserveringRegel = DirectCast(e.Row, ReserveringRegel)
                    Dim id As Integer

                    ' The ID is taken by priority: accommodation first, then extra costs, then the
                    ' arrangement accommodation. It is 0 when none is set, and that never matches.
                    If regel.Accommodatie IsNot Nothing Then
                        id = regel.Accommodatie
                    ElseIf regel.Extrakosten IsNot Nothing Then
                        id = regel.Extrakosten
                    ElseIf regel.ArrangementAccommodatieID IsNot Nothing Then
                        id = regel.ArrangementAccommodatieID
                    End If

                    ' Uses the first item in list order that matches ID and kind. A reservation or
                    ' availability insurance line also matches an Accommodatie item with the same
                    ' ID. Example: an AccommodatieReserverenVerzekering line with accommodation 12
                    ' shows accommodation item 12.
                    For Each item In CType(_objectenCombo.DataSource, List(Of ReserveringComboItem))
                        If item.Id <> 0 AndAlso item.Id = id AndAlso item.Soort = regel.RegelSoort Then
                            e.Value = item
                            Exit For
                        ElseIf item.Id <> 0 AndAlso item.Id = id AndAlso item.Soort = RegelSoort.Accommodatie Then
                            If regel.RegelSoort = RegelSoort.AccommodatieReserverenVerzekering OrElse regel.RegelSoort = RegelSoort.AccommodatieBeschikbaarheidsverzekering Then
                                e.Value = item
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
        End If


    End Sub

#Region "NewReview"

    Private Sub txtSeniorAantal_EditValueChanged(sender As Object, e As EventArgs) Handles txtSeniorAantal.EditValueChanged
        If Not varInViewupdate Then
            Controller.WijzigAantalSenior(txtSeniorAantal.EditValue, False)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other count handlers, a failure from Controller is caught here and shown as an
    ''' error message.
    ''' </summary>
    Private Sub txtHuisdier_EditValueChanged(sender As Object, e As EventArgs) Handles txtHuisdier.EditValueChanged
        If Not varInViewupdate Then
            Try
                Controller.WijzigAantalHuisdier(txtHuisdier.EditValue)
            Catch ex As Exception
                XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Text editors pass their Text, not EditValue.
    ''' </summary>
    Private Sub txtNoodNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtNoodNaam.EditValueChanged
        If Not varInViewupdate Then
            Controller.WijzigNoodNaam(txtNoodNaam.Text)
        End If
    End Sub

    Private Sub CashRegisterTicketsToNewInvoiceCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CashRegisterTicketsToNewInvoiceCheckBox.CheckedChanged
        If Not varInViewupdate Then
            Controller.WijzigCashRegisterTicketsToNewInvoice(CashRegisterTicketsToNewInvoiceCheckBox.Checked)
        End If
    End Sub

    Private Sub CashRegisterSplitTicketsPerTravelerCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CashRegisterSplitTicketsPerTravelerCheckBox.CheckedChanged
        If Not varInViewupdate Then
            Controller.WijzigCashRegisterSplitTicketsPerTraveler(CashRegisterSplitTicketsPerTravelerCheckBox.Checked)
        End If
    End Sub

    Private Sub txtNoodNummer_EditValueChanged(sender As Object, e As EventArgs) Handles txtNoodNummer.EditValueChanged
        If Not varInViewupdate Then
            Controller.WijzigNoodNummer(txtNoodNummer.Text)
        End If
    End Sub

    ''' <summary>
    ''' Passes the editor's DateTime whenever it changes.
    ''' </summary>
    Private Sub txtDatumBevesting_DateTimeChanged(sender As Object, e As EventArgs) Handles txtDatumBevesting.DateTimeChanged
        If Not varInViewupdate Then
            Controller.WijzigBevestigingsDatum(txtDatumBevesting.DateTime)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Loads data lazily when a tab is selected. XtraTabPage2 fills the history. XtraTabPage4
    ''' clears the payments grid when there is no reservation or it has ID 0, and otherwise queries
    ''' its online payments. Exceptions are swallowed.
    ''' </summary>
    Private Sub XtraTabControl1_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles XtraTabControl1.SelectedPageChanged
        Try
            If e.Page Is XtraTabPage2 Then
                FillHistory()
            ElseIf e.Page Is XtraTabPage4 Then
                If Controller Is Nothing OrElse Controller.Reservering Is Nothing OrElse Controller.Reservering.ID = 0 Then
                    GridControlOnlinePayments.DataSource = Nothing
                Else
                    GridControlOnlinePayments.DataSource = ReserveringLijstController.InstanceGet.GetOnlinePayments(Controller.Reservering.ID)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
