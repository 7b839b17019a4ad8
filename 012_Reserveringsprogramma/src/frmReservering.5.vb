' Partial form code that saves, cancels, starts and deletes reservations, asking the user to
' confirm anything unusual before a save goes through. Opslaan disables the action buttons and
' runs a chain of Yes/No checks, ControleMeldingen among them; any No aborts and returns False.
' Otherwise it commits pending grid edits, saves through varController, writes an audit record and
' adds user messages. varOriginal holds the JSON snapshot each audit compares against, and it is
' refreshed after every save. The button handlers either call Opslaan or go straight to the
' controller's Cancel, Create or Delete.
Imports System.Text.Json
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Messaging
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Reserveringsprogramma.Api.Enums
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports Mindscape.Raygun4Net
Imports Squirrel

Partial Public Class frmReservering
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Reservering, ViewUpdateArgs)

    ''' <summary>
    ''' Controleer openstaande downloads, geblokkeerde periodes en de geselecteerde accommodaties
    ''' en geef vragen indien er iets is dat opvallend is. De gebruiker kan bevestigen op te slaan of dit kan worden geweigerd.
    ''' In dat laatste geval wordt het opslaan geannuleerd.
    ''' </summary>
    Private Function ControleMeldingen() As Boolean
        ' The pending-download check runs only for a reservation that has never been saved. Any
        ' database error is swallowed, so a failing lookup never blocks the save.
        If Me.varController.Reservering.ID = 0 Then
            Try
                Using _unit As New UnitOfWork(DatabaseController.ConnectionStringEF)
                    Dim today As Date = Date.Now.Date
                    ' Looks for a downloaded reservation, not deleted, with an arrival after
                    ' today, and takes the first matching number to show the user.
                    Dim reserveringsnummer = _unit.Reservering.FindWhere(Function(r) r.Status = ReserveringStatus.Gedownload AndAlso r.IsDeleted = Nothing AndAlso r.Aankomstdatum > today).Select(Function(r) r.Reserveringnummer).FirstOrDefault
                    If reserveringsnummer IsNot Nothing AndAlso reserveringsnummer > 0 Then
                        If XtraMessageBox.Show(Me, $"Er staat nog een foutmelding ({reserveringsnummer}) in de downloads, weet u zeker dat u de boeking wilt opslaan?", "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            Return False
                        End If
                    End If
                End Using
            Catch ex As Exception
                ' Just ignore the error and continue
            End Try
        End If

        Dim aantalPersonen As Integer = 0
        Dim aantalHuisdieren As Integer = 0
        Dim huidigeAccommodatie As Accommodatie = Nothing
        ' Sums sleeping places and pet allowances over the accommodation lines and asks about each
        ' one that falls in a blocked period. The first No ends the check with False.
        For Each regel In Me.varController.Reservering.ReserveringRegel
            huidigeAccommodatie = Nothing
            ' The loaded navigation object is preferred. When only the nullable ID is set, the
            ' accommodation is fetched from the list controller.
            If regel.Accommodatie1 IsNot Nothing Then
                huidigeAccommodatie = regel.Accommodatie1
            ElseIf regel.Accommodatie IsNot Nothing Then
                huidigeAccommodatie = AccommodatieLijstController.InstanceGet().GetById(regel.Accommodatie.Value, Nothing)
            End If
            If huidigeAccommodatie IsNot Nothing Then
                ' Only lines of kind Accommodatie add to capacity or get a block check. Other
                ' lines are skipped even when they refer to an accommodation.
                If regel.RegelSoort = RegelSoort.Accommodatie Then
                    'Totaal aantal personen
                    aantalPersonen += huidigeAccommodatie.Slaapplaatsen.GetValueOrDefault
                    aantalHuisdieren += huidigeAccommodatie.AantalHuisdieren

                    ' Half-open overlap test. For a block from the 10th to the 15th and a stay
                    ' arriving on the 15th, Aankomstdatum < TotEnMet is false, so a stay starting
                    ' on the block's last day is not flagged.
                    Dim blokkering = huidigeAccommodatie.AccommodatieBlokkering.FirstOrDefault(Function(b) b.Vanaf < Reservering.Vertrekdatum AndAlso
                                                                                                         Reservering.Aankomstdatum < b.TotEnMet)
                    If blokkering IsNot Nothing Then
                        If XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.DezeDatumValtInEenGeblokkeerdePeriodeX0Wee,
                                                                                                                    $"{huidigeAccommodatie.Naam}: {blokkering.Reden}"),
                                                                            "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            Return False
                        End If
                    End If
                End If
            End If
        Next

        If huidigeAccommodatie IsNot Nothing Then ' Er was in ieder geval een accommodatie geselecteerd, dan pas meldingen over personen en huisdieren
            ' Example: two accommodations with 4 and 2 sleeping places give 6. A reservation for 7
            ' persons then triggers the warning, while 6 persons pass.
            If aantalPersonen < varController.Reservering.AantalPersonen Then
                If XtraMessageBox.Show(Me, My.Resources.UIStrings.LetOpHetTotaalAantalPersonenIsHogerDanInDe,
                                                                                                          "Reservering opslaan?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                    Return False
                End If
            End If

            ' Same comparison for pets: the summed AantalHuisdieren of the accommodations must be
            ' at least the reservation's Huisdier count.
            If aantalHuisdieren < varController.Reservering.Huisdier Then
                If XtraMessageBox.Show(Me, My.Resources.UIStrings.LetOpHetTotaalAantalHuisdierenIsHogerDanIn,
                                                                                                          "Reservering opslaan?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                    Return False
                End If
            End If
        End If

        Return True
    End Function


    Private Function Opslaan() As Boolean
        Try
            ' Buttons stay disabled while the save and its prompts run. The Finally block turns
            ' them back on.
            btnFactuur.Enabled = False
            btnBevestiging.Enabled = False
            btnReservering.Enabled = False
            btnAnnulering.Enabled = False
            btnBrieven.Enabled = False
            varControl.ShowChooseRateplanIfNeeded(False, False)
            ' Notifications from the control are suppressed during the save and always switched
            ' back on in Finally.
            varControl.DisableNotify = True
            Dim meldingen As String = String.Empty
            ' The controller's notices and ControleMeldingen apply only when creating a
            ' reservation, option or quote, and not when the current status is Optie or
            ' CheckinWaitingList. In effect ControleMeldingen is reached for status Reservering or
            ' Offerte.
            If _itemToCreate = ReserveringStatus.Reservering OrElse _itemToCreate = ReserveringStatus.Optie OrElse _itemToCreate = ReserveringStatus.Offerte Then
                If Me.varController.Reservering.Status <> ReserveringStatus.Optie Then
                    If Not Me.varController.Reservering.Status = ReserveringStatus.CheckinWaitingList Then
                        meldingen = Me.varController.MeldingenVooropslaan()
                        If Me.varController.Reservering.Status = ReserveringStatus.Reservering _
                            OrElse Me.varController.Reservering.Status = ReserveringStatus.Optie _
                            OrElse Me.varController.Reservering.Status = ReserveringStatus.Offerte Then
                            ' Every abort path calls EnableDisableOpslaanButtons(True) before
                            ' returning False, so the user can try to save again.
                            If ControleMeldingen() = False Then
                                EnableDisableOpslaanButtons(True)
                                Return False
                            End If
                        End If
                    End If
                End If
            End If

            ' Controle bij een 'Annulering' van een reservering
            If Me.varController.Reservering.Status <> ReserveringStatus.Annulering AndAlso
                Me.varController.Reservering.Status <> ReserveringStatus.CheckoutNoFoundNoCheckin AndAlso
                (_itemToCreate = ReserveringStatus.Annulering OrElse _itemToCreate = ReserveringStatus.Creditering) Then
                ' Button2 (No) is the default, so pressing Enter does not cancel or credit the
                ' invoice.
                If XtraMessageBox.Show(Me, If(_itemToCreate = ReserveringStatus.Annulering, "Weet u zeker dat u deze factuur wilt annuleren?", "Weet u zeker dat u deze factuur wilt crediteren?"), My.Resources.UIStrings.ReserveringVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    ' On No, the pending action falls back to the reservation's current status, so
                    ' the cancel or credit request is dropped.
                    _itemToCreate = CType(Me.varController.Reservering.Status, ReserveringStatus)
                    EnableDisableOpslaanButtons(True)
                    Return False
                End If
            End If

            ' Counts accommodation lines that are printed. Example: three such lines with 2
            ' persons gives 3 > 2, so the user is asked.
            If (From r In varController.Reservering.ReserveringRegel Where r.RegelSoort = RegelSoort.Accommodatie AndAlso Not r.HideOnPrint).Count > varController.Reservering.AantalPersonen Then
                If XtraMessageBox.Show(Me, "Het aantal personen is kleiner dan het aantal accommodaties, weet u zeker dat u wilt opslaan?", "Te weinig personen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    EnableDisableOpslaanButtons(True)
                    Return False
                End If
            End If

            ' Checked only once more than one traveller is entered. One traveller with 4 persons
            ' passes, but 3 travellers with 4 persons asks.
            If varController.Reservering.ReserveringReiziger.Count > 1 AndAlso (varController.Reservering.AantalPersonen <> varController.Reservering.ReserveringReiziger.Count) Then
                If XtraMessageBox.Show(Me, "Het aantal personen is ongelijk dan het aantal ingevoerde reizigers, weet u zeker dat u wilt opslaan?", "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    EnableDisableOpslaanButtons(True)
                    Return False
                End If
            End If

            ' The notices collected from MeldingenVooropslaan are shown last. Any answer other
            ' than Yes, including closing the box, aborts.
            If Not meldingen.IsNullOrEmptyOrWhiteSpace Then
                If XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.X0WiltUTochDoorgaan, meldingen), My.Resources.UIStrings.LetOp, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes Then
                    EnableDisableOpslaanButtons(True)
                    Return False
                End If
            End If

            If (Me.varController.Reservering.Status = ReserveringStatus.Annulering OrElse Me.varController.Reservering.Status = ReserveringStatus.Annulering) AndAlso Me.varController.Reservering.JournaalpostId.HasValue Then
                ' Informational only: the save goes on after OK.
                XtraMessageBox.Show(Me, My.Resources.UIStrings.DezeAnnuleringIsReedsGeëxporteerdNaarSnelS, My.Resources.UIStrings.AnnuleringReedsGeexporteerd, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' PostEditor pushes a value still in an open cell editor, and UpdateCurrentRow commits
            ' the focused row. Without these, a value the user typed but never left would be
            ' missing from the save.
            varControl.GridViewBetalingen.PostEditor()
            varControl.GridViewReserveringRegels.PostEditor()
            varControl.GridViewReserveringRegels.UpdateCurrentRow()
            varControl.GridViewBetalingen.UpdateCurrentRow()

            ' Captured before Update so the audit action and the steps after saving know whether
            ' this was a new record.
            Dim wasNew = Me.varController.Reservering.ID = 0

            Me.varController.Update(UpdateCheckAction.None, True, True, False)

            ' Auditing
            Try
                ' The audit stores the pre-edit JSON in varOriginal next to the saved state.
                AuditBeheerController.AddAuditRecord(If(wasNew, CrudActie.Create, CrudActie.Update), BusinessType.Reservering, varOriginal, varController.Reservering.ToJsonString, varController.Reservering.ID, "Opgeslagen door gebruiker", 0, Nothing)
            Catch ex As Exception
                ' An audit failure does not undo or abort the save. The user is told, and the
                ' exception is sent to Raygun in the background, tagged with licence name and
                ' database.
                XtraMessageBox.Show(Me, My.Resources.UIStrings.FoutBijHetOpslaanVanDeAuditing, My.Resources.UIStrings.FoutBijHetOpslaan, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dim _raygun As New RaygunClient("YOUR_RAYGUN_API_KEY")
                _raygun.User = $"{LicentiecodeController.GetInstance.Naam} - {DatabaseController.DatabaseName}"
                _raygun.SendInBackground(ex)
            End Try

            ' Refreshing the snapshot makes the next save's audit compare against what was just
            ' stored, not the state when the form opened.
            varOriginal = varController.Reservering.ToJsonString

            ' Attachments can only be loaded once the new reservation has an ID.
            If wasNew Then
                ' Bij het opslaan van een nieuwe reservering alsnog de bijlagen inlezen
                Me.varControl.BijlagenControl1.Read(BusinessType.Reservering, varController.Reservering.ID)

                AddSystemMessageForCurrentUser($"[UserChangedStatusTo] [{varController.Reservering.StatusText}]")
            End If


            If DownloadedReservation Then
                AddSystemMessageForCurrentUser($"[UserChangedStatusTo] [{varController.Reservering.StatusText}]")
            End If

            ' A pending payment note is posted once and then cleared, so the next save does not
            ' repeat it.
            If Not String.IsNullOrWhiteSpace(_UserAddedBetaling) Then
                AddSystemMessageForCurrentUser(_UserAddedBetaling)
                _UserAddedBetaling = String.Empty
            End If

            Return True
        Catch ex As Entity.Infrastructure.DbUpdateConcurrencyException
            ' A concurrency conflict returns False without any message, while the Finally block
            ' still restores the buttons.
            Return False

        Catch ex As KlantNotSetException
            XtraMessageBox.Show(Me, My.Resources.UIStrings.UHeeftNogGeenKlantGeselecteerd, My.Resources.UIStrings.KlantIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)

            EnableDisableOpslaanButtons(True)
            Return False
        Catch ex As ReserveringDatumRangeException
            XtraMessageBox.Show(Me, ReadException(ex), My.Resources.UIStrings.DatumOverlapt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            EnableDisableOpslaanButtons(True)
            Return False
        Catch ex As BetaVersionException
            XtraMessageBox.Show(Me, ReadException(ex), My.Resources.UIStrings.BetaBeperking, MessageBoxButtons.OK, MessageBoxIcon.Information)
            EnableDisableOpslaanButtons(True)
            Return False
        Catch ex As Exception
            XtraMessageBox.Show(Me, ReadException(ex), My.Resources.UIStrings.FoutBijHetOpslaan, MessageBoxButtons.OK, MessageBoxIcon.Information)
            EnableDisableOpslaanButtons(True)
            Return False
        Finally
            varControl.DisableNotify = False
            btnSluiten.Enabled = True
            btnFactuur.Enabled = True
            btnBevestiging.Enabled = True
            btnReservering.Enabled = True
            ' The cancel button comes back only for invoiced reservations not already cancelled or
            ' credited (as the screen's update sets it); otherwise it stays disabled from the start of the save.
            If varController.Reservering.Factuurnummer.HasValue AndAlso varController.Reservering.Status <> ReserveringStatus.GeannuleerdeFactuur AndAlso varController.Reservering.Status <> ReserveringStatus.GecrediteerdeFactuur Then
                btnAnnulering.Enabled = True
            End If
            btnBrieven.Enabled = True
        End Try
    End Function

    ''' <summary>
    ''' Builds the text recursively, outermost message first, with a dashed line between each level
    ''' of InnerException. Example: an outer and an inner exception give "outer", CRLF, dashes,
    ''' CRLF, "inner".
    ''' </summary>
    Public Function ReadException(ByVal ex As Exception) As String
        Dim res = ex.Message
        If ex.InnerException IsNot Nothing Then
            res &= Chr(13) & Chr(10) & "---------" & Chr(13) & Chr(10) & ReadException(ex.InnerException)
        End If
        Return res
    End Function

    Protected Sub OnItemAnnuleren() Handles bntAnnuleren.ItemClick
        ' Any pending payment note is dropped when editing is cancelled.
        _UserAddedBetaling = ""
        If Me.varController.Reservering.ID = 0 Then
            ' Leeglopen
            Me.Close()
        ElseIf Me.varController.NeedsSave = False Then
            ' Geen wijzigingen geweest
            Me.Close()
        Else
            ' With unsaved changes the controller rolls back and the form stays open. If that
            ' fails, the error is shown and the form closes.
            Try
                ' Recall controller
                Me.varController.Cancel()
            Catch ex As Exception
                XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutOpgetredenBijHetOpslaanX0, ex.Message))
                Me.Close()
            End Try
        End If
    End Sub

    Protected Sub OnItemNieuw() Handles btnNieuw.ItemClick
        Dim doIt As Boolean
        If Me.varController.NeedsSave Then
            ' Cancel is the default button. Yes saves first, No discards the changes, Cancel keeps
            ' the current reservation.
            Dim antwoord = XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.WijzigingenOpslaan, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If antwoord = DialogResult.Yes Then
                ' Opslaan's Finally turns the close button back on.
                btnSluiten.Enabled = False
                EnableDisableOpslaanButtons(False)
                ' A new reservation is started only if the save succeeded, so an aborted or failed
                ' save keeps the current one open.
                doIt = Opslaan()
            ElseIf antwoord = DialogResult.No Then
                doIt = True
            Else
                doIt = False
            End If
        Else
            doIt = True
        End If

        If doIt Then
            Me.Create()
        End If
    End Sub

    ''' <summary>
    ''' No Handles clause, so it runs only when called from elsewhere. The default answer is No.
    ''' </summary>
    Protected Sub OnItemVerwijderen()
        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeReserveringWiltVerwijder, My.Resources.UIStrings.ReserveringVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Try
                Me.btnSluiten.Enabled = False
                varController.Delete()
                ' Attachments for the deleted reservation are removed right after the delete.
                varControl.BijlagenControl1.RemoveForObject()

                ' Auditing
                Try
                    ' The audit runs after the delete, using the last saved snapshot and the
                    ' reservation still held by the controller. Its failure is reported but does
                    ' not stop the close.
                    AuditBeheerController.AddAuditRecord(CrudActie.Delete, BusinessType.Reservering, varOriginal, varController.Reservering.ToJsonString, varController.Reservering.ID, "Verwijderd door gebruiker", 0, Nothing)
                Catch ex As Exception
                    XtraMessageBox.Show(Me, "Fout bij het opslaan van de auditing.", "Klant al gewijzigd", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try

                ' The controller's reservation is cleared before the form closes.
                varController.SetReservering(Nothing)
                Me.Close()
            Catch ex As Exception
                ' Any failure in the delete or attachment removal keeps the form open with the
                ' error shown. The close button is re-enabled in Finally either way.
                XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijVerwijderen, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Me.btnSluiten.Enabled = True
            End Try
        End If
    End Sub
End Class
