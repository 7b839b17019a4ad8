' Keeps reservations' invoices, payments and customers in step with a SnelStart administration
' through the single clsGWaySnelStart gateway held in varGway. The public Sync and Import methods
' open the administration on first use through Openen, which sets IsOpen. They then build journal
' posts in one of two ways: start a post, add lines and close it, or fetch a stored post, rewrite
' its lines and save it. Each invoice or customer gets a Status in CustomTag or Tag. Progress goes
' out through ProgressChanged in bands: payments up to 15, customers 25 to 75, invoices 75 to 100.
' Dispose closes the administration and releases the gateway.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.[Shared]
Imports SnelStartGatewayNET

''' <summary>
''' Holds one gateway for its whole lifetime. All booking helpers share that gateway and the IsOpen
''' flag, and only Dispose closes the administration again.
''' </summary>
Public Class SnelStartController
    Implements IDisposable

    ''' <summary>
    ''' Set only by Openen, from the result of opening the administration. The entry points test it
    ''' before using the gateway, so a failed open leaves it False and the next call tries to open
    ''' again. Dispose does not reset it.
    ''' </summary>
    Private Property IsOpen As Boolean
    ''' <summary>
    ''' Created in the constructor and released in Dispose. If creating it throws, the error is
    ''' swallowed and the field stays Nothing. The Sync and Import methods then return early, or
    ''' return an empty result, without reporting anything.
    ''' </summary>
    Private varGway As clsGWaySnelStart
    Private Shared varController As SnelStartController
    Private Shared varLock As New Object

    Public Sub New()
        Try
            varGway = New clsGWaySnelStart()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Raised only through OnProgressChanged, which checks the percentage first.
    ''' </summary>
    Public Event ProgressChanged As EventHandler(Of ProgressChangedEventArgs)

    ''' <summary>
    ''' Method raising the ProgressChanged event.
    ''' </summary>
    Protected Sub OnProgressChanged(omschrijving As String, progress As Integer, foutmelding As String, status As Status)
        ' Rejects values outside 0 to 100 with an ArgumentException, so callers must bound their
        ' computed percentages. SyncFacturenNaarSnelStart caps its value with Math.Min, and the
        ' formula in SyncKlantenNaarSnelStart stays between 50 and 75.
        If progress > 100 OrElse progress < 0 Then
            Throw New ArgumentException("progress heeft een ongeldige waarde, deze mag niet kleiner zijn dan 0 en niet groter dan 100", "progress")
        End If
        ' Handlers always receive Nothing as sender, so they can tell runs apart only through the
        ' event arguments. The status argument may also be Nothing, since several callers pass it
        ' that way.
        RaiseEvent ProgressChanged(Nothing, New ProgressChangedEventArgs(omschrijving, progress, foutmelding, status))
    End Sub

    ''' <summary>
    ''' Picks the payments to export. A payment qualifies when it was made through a payment method
    ''' that has a Grootboekrekening and is not deleted, and when it changed after laatsteExport or
    ''' was never booked. Its reservation must also have an invoice number, an invoice date after
    ''' exportVanaf and one of the eight listed status values.
    ''' </summary>
    Public Shared Function BetalingenVoorExportSnelStart(laatsteExport As Date, exportVanaf As Date) As List(Of Betaling)
        ' Opens its own unit of work, so this Shared query can be called without an instance.
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' A deferred query of payment method IDs. It is evaluated only as part of the payment
            ' query below, when ToList runs. It holds the methods whose payments are exported:
            ' those with a ledger account and IsDeleted left empty.
            Dim betaalWijzeIDsNietNaarSnelstart = (From bw In uow.Betaalwijze.FindAll()
                                                   Where bw.Grootboekrekening IsNot Nothing And bw.IsDeleted Is Nothing
                                                   Select bw.ID)
            ' ToList runs inside the Using block so the rows are read before the unit of work is
            ' disposed.
            Return (From b In uow.Betaling.FindAll()
                           Join r In uow.Reservering.FindAll() On b.BetalingVanReservering Equals r.ID
                           Where betaalWijzeIDsNietNaarSnelstart.Contains(b.Via) And
                                 (b.DatumtijdLaatstGewijzigd.Value > laatsteExport Or b.Journaalpost Is Nothing) And
                                 r.Factuurdatum > exportVanaf And
                                 r.Factuurnummer.HasValue And
                                 (r.Status = 11 Or r.Status = 15 Or r.Status = 17 Or r.Status = 2 Or r.Status = 10 Or r.Status = 8 Or r.Status = 13 Or r.Status = 3)
                           Select b).ToList()
        End Using
    End Function

    ''' <summary>
    ''' Books each selected payment as a journal post. If the payment already has a post ID, that
    ''' post is fetched and its first two or three lines are rewritten. Otherwise a new post is
    ''' started on the payment method's ledger, given two or three lines and closed. The returned ID
    ''' is saved on the payment, so the next run updates the post instead of adding a second one.
    ''' </summary>
    Private Sub BetalingenExporterenNaarSnelStart(laatsteExport As Date)
        OnProgressChanged("Betalingen exporteren naar SnelStart", 15, "", New Status(ImportStatus.Gelukt, ""))
        ' exportVanaf is the BlokkerenTotEnMet setting. When that setting is empty,
        ' GetValueOrDefault gives the minimum Date, so every invoice date passes the date filter.
        Dim betalingen = BetalingenVoorExportSnelStart(laatsteExport, InstellingenBeheerController.InstanceGet.GetObservableObject.BlokkerenTotEnMet.GetValueOrDefault())
        ' Read once, before the loop. GetGrootboekRekeningVerkoop opens the administration if
        ' needed and takes the first number of the sales invoice group.
        Dim grootboekVerkoop As Integer = GetGrootboekRekeningVerkoop.Nummer
        For Each betaling In betalingen
            ' Both lookups run outside the Try, so a failure here escapes without the reservation
            ' context that the Catch below adds.
            Dim betaalWijze = BetaalwijzeLijstController.InstanceGet.GetById(betaling.Via)
            Dim reservering = ReserveringLijstController.FetchByID(betaling.BetalingVanReservering)
            Try
                ' A Journaalpost of Nothing or 0 counts as not yet booked and takes the create
                ' branch.
                If betaling.Journaalpost.GetValueOrDefault() <> 0 Then
                    Dim journaalPost = varGway.mtdGWayJournaalPostGet(betaling.Journaalpost.Value)
                    journaalPost.prpGWayDatumSet = betaling.Datum
                    ' Descriptions are cut to at most 100 characters. A 130-character reference
                    ' keeps its first 100 characters; a 40-character one is kept whole.
                    journaalPost.prpGWayOmschrijvingSet = betaling.Referentie.Substring(0, Math.Min(100, betaling.Referentie.Length))
                    ' The first journal line debits the payment method's ledger, and the second
                    ' credits the sales ledger. With a KruispostRekening, the first line's debit
                    ' becomes 0 and the amount is debited on a third line on that account instead.
                    ' For a payment of 250 this gives debit 0, credit 250 and debit 250, which
                    ' still balances.
                    With journaalPost.mtdGetJournaalRegelOpIndex(1)
                        .prpGWayGrootboekNummerSet = betaalWijze.Grootboekrekening
                        .prpGWayOmschrijvingSet = betaling.Referentie.Substring(0, Math.Min(100, betaling.Referentie.Length))
                        .prpGWayDebetSet = If(betaalWijze.KruispostRekening.HasValue, 0, betaling.Bedrag)
                        .prpGWayCreditSet = 0
                    End With
                    With journaalPost.mtdGetJournaalRegelOpIndex(2)
                        .prpGWayGrootboekNummerSet = grootboekVerkoop
                        .prpGWayOmschrijvingSet = betaling.Referentie
                        .prpGWayDebetSet = 0
                        .prpGWayCreditSet = betaling.Bedrag
                    End With
                    If betaalWijze.KruispostRekening.HasValue Then
                        ' A post from an earlier export without a kruispost has only two lines, so
                        ' the third line is appended. Otherwise the existing third line is
                        ' overwritten in place.
                        If journaalPost.prpAantalRegels < 3 Then
                            With journaalPost.mtdJpRegelAdd()
                                .prpGWayGrootboekNummerSet = betaalWijze.KruispostRekening
                                .prpGWayOmschrijvingSet = betaling.Referentie.Substring(0, Math.Min(100, betaling.Referentie.Length))
                                .prpGWayDebetSet = betaling.Bedrag
                                .prpGWayCreditSet = 0
                            End With
                        Else
                            With journaalPost.mtdGetJournaalRegelOpIndex(3)
                                .prpGWayGrootboekNummerSet = betaalWijze.KruispostRekening
                                .prpGWayOmschrijvingSet = betaling.Referentie.Substring(0, Math.Min(100, betaling.Referentie.Length))
                                .prpGWayDebetSet = betaling.Bedrag
                                .prpGWayCreditSet = 0
                            End With
                        End If
                    End If
                    ' Saves the edited post back to the administration. The payment row itself is
                    ' not saved again, because its post ID stays the same.
                    Me.varGway.mtdGWayJpWijzigen(journaalPost)
                Else
                    ' The new post's day book is the payment method's ledger.
                    ' BetalingenImporterenUitSnelStart skips any post whose day-book ledger
                    ' FindByGrootboek maps to a payment method.
                    varGway.mtdGWayJpAanmaken(betaling.Datum, betaalWijze.Grootboekrekening, "", betaling.Referentie.Substring(0, Math.Min(100, betaling.Referentie.Length)))
                    ' The third and fourth arguments are debit and credit, matching the rewrite
                    ' branch above. The debtor code is the FactuurKlant's when FactuurNaar is
                    ' True, otherwise the Klant's. The invoice number is passed as text, so the
                    ' import can match lines to the invoice.
                    varGway.mtdGWayJpRegelToevoegenV1000(betaalWijze.Grootboekrekening, betaling.Referentie.Substring(0, Math.Min(100, betaling.Referentie.Length)), If(betaalWijze.KruispostRekening.HasValue, 0, betaling.Bedrag), 0, enmGWayBtwID.Geen, enmGWayRelatieSoort.Debiteur, If(reservering.FactuurNaar, reservering.FactuurKlant.Code, reservering.Klant.Code), reservering.Factuurnummer.Value.ToString(), 0, 0)
                    varGway.mtdGWayJpRegelToevoegenV1000(grootboekVerkoop, betaling.Referentie.Substring(0, Math.Min(100, betaling.Referentie.Length)), 0, betaling.Bedrag, enmGWayBtwID.Geen, enmGWayRelatieSoort.Debiteur, If(reservering.FactuurNaar, reservering.FactuurKlant.Code, reservering.Klant.Code), reservering.Factuurnummer.Value.ToString(), 0, 0)
                    If betaalWijze.KruispostRekening.HasValue Then
                        ' The kruispost line carries no relation code and an empty invoice number,
                        ' so only the two lines before it are tied to the debtor and the invoice.
                        varGway.mtdGWayJpRegelToevoegenV1000(betaalWijze.KruispostRekening, betaling.Referentie.Substring(0, Math.Min(100, betaling.Referentie.Length)), betaling.Bedrag, 0, enmGWayBtwID.Geen, enmGWayRelatieSoort.Debiteur, Nothing, "", 0, 0)
                    End If
                    ' Closing the post returns its new ID. Storing that ID on the payment and
                    ' saving it through ReserveringBeheerController makes the next run take the
                    ' update branch instead of creating a second post for the same payment.
                    Dim post = varGway.mtdGWayJpSluitenMetID()
                    betaling.Journaalpost = post
                    Using rc As New ReserveringBeheerController()
                        rc.UpdateBetaling(betaling)
                    End Using
                End If
            Catch ex As Exception
                ' Any error stops the whole export. Payments already booked in this loop keep
                ' their posts and IDs; the rest wait for the next run. The new exception carries
                ' the reservation number, the payment date and the inner message text, but not the
                ' inner exception itself.
                Throw New Exception($"Fout bij exporteren van betaling van reservering: {reservering.Reserveringnummer} met betaaldatum {betaling.Datum}. {ex.Message}")
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Pulls payments booked directly in SnelStart back into reservations. For each invoice that
    ''' still matters, it reads every journal post carrying the invoice number. It skips posts whose
    ''' day book is the sales ledger, a memoriaal ledger or a payment method's ledger. Each
    ''' sales-ledger line with this invoice number becomes a payment of credit minus debit, which is
    ''' added to the reservation or corrects an existing payment when amount or date differ.
    ''' </summary>
    Private Sub BetalingenImporterenUitSnelStart()
        ' Integer.MinValue to Integer.MaxValue passes the widest possible range to the lookup.
        Dim reserveringen = ReserveringLijstController.AlleFacturenEnAnnuleringenVoorImportBetalingen(Integer.MinValue, Integer.MaxValue)
        OnProgressChanged("Betalingen importeren van SnelStart", 5, "", New Status(ImportStatus.Gelukt, ""))
        Dim grootboekVerkoop = GetGrootboekRekeningVerkoop()
        ' All memoriaal ledgers are collected here, while the offset posts use only the last one
        ' of that group. Skipping the whole group keeps every memoriaal post out of the import.
        Dim grootboekMemoriaal As List(Of Integer) = GetGrootboekRekeningenMemoriaal()
        For Each reservering In reserveringen
            ' Invoices without a number are skipped, and so are invoices whose departure date has
            ' passed with nothing left open. Example: a reservation that departed yesterday with
            ' Openstaand 0 is skipped; one that departed with 50 open, or one arriving next month,
            ' is checked.
            If Not reservering.Factuurnummer.HasValue() OrElse (reservering.Vertrekdatum < Date.Now AndAlso reservering.Openstaand = 0) Then
                Continue For
            End If
            Dim jpIDs = varGway.mtdGWayJpIDsMetFactuurNrGet(enmGWayFactuurSoort.Debiteur, reservering.Factuurnummer)
            For Each jpId In jpIDs
                ' Empty IDs in the returned list are ignored.
                If jpId = Nothing Then Continue For
                ' Fetched outside the Try, so a failure here propagates without the boekstuk
                ' details that the Catch adds.
                Dim journaalPost = varGway.mtdGWayJournaalPostGet(jpId)
                Try
                    Dim betaalWijzeId = BetaalwijzeLijstController.InstanceGet.FindByGrootboek(journaalPost.prpGWayDagboekGrootboekNummerGet)
                    ' Invoice posts created by the Opslaan methods use the sales ledger as day
                    ' book, so they are not payments and are skipped here.
                    If journaalPost.prpGWayDagboekGrootboekNummerGet = grootboekVerkoop.Nummer Then
                        Continue For
                    End If
                    ' Memoriaal posts, such as the offsets made by
                    ' FactuurVerrekenenMetEindafrekening and FacturenTegenElkaarWegboeken, are not
                    ' payments.
                    If grootboekMemoriaal.Contains(journaalPost.prpGWayDagboekGrootboekNummerGet) Then
                        Continue For
                    End If
                    ' A day book that FindByGrootboek maps to a payment method is skipped; the
                    ' export creates its posts that way. Because of this skip, betaalWijzeId is
                    ' always empty by the time a payment is written, and WijzigBetaling receives
                    ' -1 as the method.
                    If betaalWijzeId.HasValue() Then
                        Continue For
                    End If
                    ' Journal lines are numbered from 1 up to prpAantalRegels, the same 1-based
                    ' indexing the export uses.
                    For indexBetalingRegel = 1 To journaalPost.prpAantalRegels
                        Dim betalingRegel = journaalPost.mtdGetJournaalRegelOpIndex(indexBetalingRegel)
                        If betalingRegel.prpGWayGrootboekNummerGet = grootboekVerkoop.Nummer Then
                            ' Both the ledger and the invoice number must match. The number is
                            ' compared as text, so the reservation's number is converted with
                            ' CStr.
                            If betalingRegel.prpGWayFactuurNummerGet = CStr(reservering.Factuurnummer.Value) Then
                                Dim omschrijving = betalingRegel.prpGWayOmschrijvingGet
                                Dim debet = betalingRegel.prpGWayDebetGet
                                Dim credit = betalingRegel.prpGWayCreditGet
                                ' Looks up a payment on this reservation that is already linked to
                                ' this post. If one exists, only a change in amount or post date
                                ' leads to an update.
                                Dim betaling = ReserveringBeheerController.FindBetalingByJournaalpostId(journaalPost.prpGWayJournaalPostIDGet, reservering.ID)
                                ' The amount is credit minus debit. A bank receipt crediting the
                                ' debtor 300 gives a payment of 300; a refund debiting 40 gives
                                ' -40.
                                If betaling Is Nothing OrElse betaling.Bedrag <> credit - debet OrElse betaling.Datum <> journaalPost.prpGWayDatumGet Then
                                    Using updateController As New ReserveringBeheerController
                                        updateController.SkipAnnuleringCheck = True
                                        updateController.DisableNotify = True
                                        ' Each changed line gets a fresh copy of the reservation,
                                        ' read into its own controller and disposed at End Using,
                                        ' so each payment change is saved on its own.
                                        updateController.Read(reservering.ID)
                                        Dim index As Integer
                                        If betaling Is Nothing Then
                                            ' A payment with the same date and amount that is not
                                            ' linked to this post would make the new one a likely
                                            ' duplicate. In that case the import stops with an
                                            ' error pointing at SnelStart instead of adding the
                                            ' payment. The error reaches the Catch below and ends
                                            ' the whole import.
                                            If ReserveringBeheerController.FindBetalingForDateAndAmount(journaalPost.prpGWayDatumGet, credit - debet, reservering.ID) Then
                                                Throw New Exception($"Fout bij importeren van betaling voor factuur {reservering.Factuurnummer}  Mogelijk dubbele betaling op {journaalPost.prpGWayDatumGet:d} omdat bedrag ({credit - debet:c2}) en datum gelijk zijn. Controleer de betaling in SnelStart.")
                                            End If
                                            ' AddBetaling returns the index of the new empty
                                            ' payment, which WijzigBetaling fills below.
                                            index = updateController.AddBetaling()
                                        Else
                                            ' For an existing payment, the index is found by post
                                            ' ID on the freshly read reservation. A result of -1
                                            ' means the link that FindBetalingByJournaalpostId saw
                                            ' is missing from this copy.
                                            index = updateController.Reservering.FindBetalingIndexByJournaalpostID(journaalpost:=journaalPost.prpGWayJournaalPostIDGet)
                                        End If
                                        If index = -1 Then
                                            Throw New Exception($"Betaling journaalpostid {journaalPost.prpGWayJournaalPostIDGet} niet aanwezig in reservering.")
                                        End If
                                        ' Compared against the freshly read copy. If it already
                                        ' matches, nothing is saved and no audit record is
                                        ' written.
                                        If updateController.Reservering.Betaling(index).Bedrag <> credit - debet OrElse updateController.Reservering.Betaling(index).Datum <> journaalPost.prpGWayDatumGet Then
                                            ' Stores the post's date, post ID, the amount and the
                                            ' line description on the payment at that index.
                                            updateController.WijzigBetaling(index, journaalPost.prpGWayDatumGet, If(betaalWijzeId.HasValue, betaalWijzeId.Value, -1), journaalPost.prpGWayJournaalPostIDGet, credit - debet, omschrijving)
                                            updateController.SkipEindafrekeningCheck = True
                                            updateController.Update(Nothing, False, False, True)
                                            ' Writes one audit entry per changed payment, against
                                            ' the reservation ID.
                                            AuditBeheerController.AddAuditRecord(CrudActie.Wijzigen, BusinessType.Reservering, Nothing, Nothing, reservering.ID, $"Betaling toegevoegd vanuit SnelStart", 0, Nothing)
                                        End If
                                    End Using
                                End If
                            End If
                        End If
                    Next
                Catch ex As Exception
                    ' Wraps any error with the post's boekstuk, description and date, and ends the
                    ' import. Payments already saved for earlier lines or reservations stay saved.
                    Throw New Exception($"Fout bij importeren van betaling met boekstuk: {journaalPost.prpGWayBoekstukGet}, omschrijving: {journaalPost.prpGWayOmschrijvingGet}, datum: {journaalPost.prpGWayDatumGet}. {ex.Message}")
                End Try
            Next
        Next
        OnProgressChanged("Betalingen geimporteerd van SnelStart", 12, "", Nothing)
    End Sub

    ''' <summary>
    ''' Worker that will synchronize payments from Garrofen to SnelStart
    ''' </summary>
    Public Sub SyncBetalingenMetSnelStart(laatsteExport As Date)
        ' Without a gateway the whole payment sync is skipped silently.
        If Me.varGway Is Nothing Then
            Exit Sub
        End If
        If Not IsOpen Then Me.Openen(Me.varGway)
        ' The export runs before the import. Posts created by the export use a payment method's
        ' ledger as day book, and the import skips such posts.
        BetalingenExporterenNaarSnelStart(laatsteExport)
        BetalingenImporterenUitSnelStart()
    End Sub

    ''' <summary>
    ''' Offsets an invoice against an eindafrekening with a memoriaal post dated today. The first
    ''' line is a zero line on the memoriaal ledger. The second credits minus the invoice total to
    ''' the eindafrekening's invoice number, and the third credits the total to the invoice's own
    ''' number, both on the sales ledger. For a total of 500 that is credit -500 and credit 500, so
    ''' the post nets to zero.
    ''' </summary>
    Private Sub FactuurVerrekenenMetEindafrekening(eindafrekening As Reservering, factuur As Reservering)
        If Me.varGway Is Nothing Then
            Exit Sub
        End If
        If Not IsOpen Then Me.Openen(Me.varGway)
        ' The memoriaal ledger here is the last number of its group, while the sales ledger is the
        ' first number of its group.
        Dim grootboekMemoriaal As Integer = GetGrootboekRekeningMemoriaal.Nummer
        Dim grootboekVerkoop As Integer = GetGrootboekRekeningVerkoop.Nummer
        ' Both numbers go into the description; a missing number shows as 0.
        Dim omschrijving = $"Verrekening eindafrekening {eindafrekening.Factuurnummer.GetValueOrDefault()} en factuur {factuur.Factuurnummer.GetValueOrDefault()}"
        varGway.mtdGWayJpAanmaken(Date.Now, grootboekMemoriaal, "", omschrijving.Substring(0, Math.Min(100, omschrijving.Length)))
        varGway.mtdGWayJpRegelToevoegenV616(grootboekMemoriaal, omschrijving.Substring(0, Math.Min(100, omschrijving.Length)), 0, 0, enmGWayRelatieSoort.Debiteur, 0, "", 0)
        ' Relation codes come from each document's own Klant, with no FactuurNaar check.
        varGway.mtdGWayJpRegelToevoegenV616(grootboekVerkoop, "Eindafrekening", 0, -factuur.TotaalInclusiefBtw.GetValueOrDefault(), enmGWayRelatieSoort.Debiteur, eindafrekening.Klant.Code, eindafrekening.Factuurnummer.Value, 0)
        varGway.mtdGWayJpRegelToevoegenV616(grootboekVerkoop, "Factuur", 0, factuur.TotaalInclusiefBtw.GetValueOrDefault(), enmGWayRelatieSoort.Debiteur, factuur.Klant.Code, factuur.Factuurnummer.Value, 0)
        ' Closes the post without keeping its ID, so the offset is not linked to either
        ' reservation.
        varGway.mtdGWayJpSluiten()
    End Sub

    ''' <summary>
    '''   wegboeken van twee posten
    ''' </summary>
    Private Sub FacturenTegenElkaarWegboeken(factuur As Reservering, creditering As Reservering)
        ' Offsets an invoice against a credit document with a memoriaal post dated today, built
        ' like FactuurVerrekenenMetEindafrekening. It writes a zero memoriaal line, then credits
        ' minus the creditering total to the factuur's number and the same total to the
        ' creditering's number. SyncFacturenNaarSnelStart passes the source reservation as factuur
        ' and the new document as creditering. The relation code on each side follows FactuurNaar.
        If Me.varGway Is Nothing Then
            Exit Sub
        End If
        If Not IsOpen Then Me.Openen(Me.varGway)
        Dim grootboekMemoriaal As Integer = GetGrootboekRekeningMemoriaal.Nummer
        Dim grootboekVerkoop As Integer = GetGrootboekRekeningVerkoop.Nummer
        Dim omschrijving = $"Verrekening facturen {factuur.Factuurnummer.GetValueOrDefault()} en {creditering.Factuurnummer.GetValueOrDefault()}"
        varGway.mtdGWayJpAanmaken(Date.Now, grootboekMemoriaal, "", omschrijving.Substring(0, Math.Min(100, omschrijving.Length)))
        varGway.mtdGWayJpRegelToevoegenV616(grootboekMemoriaal, omschrijving.Substring(0, Math.Min(100, omschrijving.Length)), 0, 0, enmGWayRelatieSoort.Debiteur, 0, "", 0)
        varGway.mtdGWayJpRegelToevoegenV616(grootboekVerkoop, "Factuur", 0, -creditering.TotaalInclusiefBtw.GetValueOrDefault(), enmGWayRelatieSoort.Debiteur, If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code), factuur.Factuurnummer.Value, 0)
        varGway.mtdGWayJpRegelToevoegenV616(grootboekVerkoop, "Annulering", 0, creditering.TotaalInclusiefBtw.GetValueOrDefault(), enmGWayRelatieSoort.Debiteur, If(creditering.FactuurNaar, creditering.FactuurKlant.Code, creditering.Klant.Code), creditering.Factuurnummer.Value, 0)
        varGway.mtdGWayJpSluiten()
    End Sub

    ''' <summary>
    ''' Rewrites, in place, the stored journal post of an invoice on the status 15 path. The first
    ''' line debits the invoice total on the sales ledger. Each booked row of every part invoice
    ''' from Deelfacturen is then written to the next line, reusing an existing line or appending
    ''' one, and lines left over from the earlier version are removed. It returns the same
    ''' Reservering with a Status in CustomTag. It does not call Openen; SyncFacturenNaarSnelStart
    ''' has opened the administration before calling it.
    ''' </summary>
    Private Function VerzamelFactuurWijzigenInSnelStart(factuur As Reservering) As Reservering
        ' Returns Nothing when there is no gateway. Its only caller checks varGway first.
        If Me.varGway Is Nothing Then
            Exit Function
        End If
        With factuur
            ' A missing ID and -1 both count as unknown, and either one fails the invoice without
            ' any gateway call.
            If .JournaalpostId.GetValueOrDefault(-1) = -1 Then
                .CustomTag = New Status(ImportStatus.Mislukt, $"Onbekend journaalpostID voor factuur {factuur.Factuurnummer.GetValueOrDefault()}.")
                Return factuur
            End If
        End With
        Try
            Dim journaalPost = varGway.mtdGWayJournaalPostGet(factuur.JournaalpostId.Value)
            If journaalPost Is Nothing Then
                factuur.CustomTag = New Status(ImportStatus.Mislukt, $"Journaalpost met ID {factuur.JournaalpostId.Value} voor factuur {factuur.Factuurnummer.GetValueOrDefault()} niet gevonden .")
                Return factuur
            End If
            journaalPost.prpGWayOmschrijvingSet = factuur.ToCaption()
            journaalPost.prpGWayDatumSet = factuur.Factuurdatum
            Dim grootboekVerkoop As Integer = GetGrootboekRekeningVerkoop.Nummer
            Dim indexRegel As Integer = 1
            Dim snelVerkoopRegel As clsGWayJournaalRegel
            If indexRegel > journaalPost.prpAantalRegels Then
                snelVerkoopRegel = journaalPost.mtdJpRegelAdd
            Else
                snelVerkoopRegel = journaalPost.mtdGetJournaalRegelOpIndex(indexRegel)
            End If
            snelVerkoopRegel.prpGWayOmschrijvingSet = factuur.ToCaption()
            snelVerkoopRegel.prpGWayDebetSet = factuur.TotaalInclusiefBtw.GetValueOrDefault()
            snelVerkoopRegel.prpGWayCreditSet = 0
            snelVerkoopRegel.prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
            snelVerkoopRegel.prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
            snelVerkoopRegel.prpGWayGrootboekNummerSet = grootboekVerkoop
            snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Geen
            snelVerkoopRegel.prpGWayBtwTypeSet = enmGWayBtwType.Geen
            ' Rows come from all part invoices, not from factuur.ReserveringRegel, so the post
            ' covers the whole collection.
            For Each deelFactuur In ReserveringLijstController.Deelfacturen(factuur.ID)
                For Each regel In deelFactuur.ReserveringRegel
                    ' Advance and tourist-tax rows are never booked here, nor a package line with sub
                    ' lines: its amount is their sum, and they are booked themselves.
                    If regel.RegelSoort <> RegelSoort.Voorschot AndAlso regel.RegelSoort <> RegelSoort.Toeristenbelasting AndAlso Not (regel.RegelSoort = RegelSoort.Arrangement AndAlso regel.SubRegels.Any()) Then
                        ' Claims the next line before the checks. Every failing check returns
                        ' before mtdGWayJpWijzigen, so the stored post stays as it was.
                        indexRegel += 1
                        If indexRegel > journaalPost.prpAantalRegels Then
                            snelVerkoopRegel = journaalPost.mtdJpRegelAdd
                        Else
                            snelVerkoopRegel = journaalPost.mtdGetJournaalRegelOpIndex(indexRegel)
                        End If
                        ' The VAT ledger is needed for the separate VAT line, so a rate above 0
                        ' without one fails the invoice.
                        If regel.BtwPercentage.PercentageHuidig > 0 AndAlso regel.BtwPercentage.Grootboekrekening Is Nothing Then
                            factuur.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van btw tarief '{regel.BtwPercentage.Omschrijving}' is niet ingevuld.")
                            Return factuur
                        End If

                        Dim grootboekAcco As Integer
                        If regel.Accommodatie IsNot Nothing Then
                            ' Every accommodation row needs its own ledger. When the accommodation
                            ' has an Eigenaar, the whole inclusive price is credited to that
                            ' ledger without a VAT split, and Continue For skips the VAT handling
                            ' below.
                            If regel.Accommodatie1.Grootboekrekening Is Nothing Then
                                factuur.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van accommodatie '{regel.Accommodatie1.Naam}' is niet ingevuld.")
                                Return factuur
                            Else
                                grootboekAcco = regel.Accommodatie1.Grootboekrekening.Value
                            End If
                            If regel.Accommodatie1.Eigenaar IsNot Nothing Then
                                With snelVerkoopRegel
                                    .prpGWayOmschrijvingSet = regel.Omschrijving
                                    .prpGWayDebetSet = 0
                                    .prpGWayCreditSet = regel.PrijsInclusief
                                    .prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
                                    .prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
                                    .prpGWayGrootboekNummerSet = grootboekAcco
                                    .prpGWayBtwIDSet = enmGWayBtwID.Geen
                                    .prpGWayBtwTypeSet = enmGWayBtwType.Geen
                                End With
                                Continue For
                            End If
                        ElseIf regel.Extrakosten IsNot Nothing Then
                            ' Extra costs follow the same rule: a ledger is required, and
                            ' OmzetVoorEigenaar books the inclusive price without VAT.
                            If regel.ExtraKosten1.Grootboekrekening Is Nothing Then
                                factuur.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van de extra kosten met code '{regel.ExtraKosten1.Code}' is niet ingevuld.")
                                Return factuur
                            Else
                                grootboekAcco = regel.ExtraKosten1.Grootboekrekening.Value
                            End If
                            If regel.ExtraKosten1.OmzetVoorEigenaar Then
                                With snelVerkoopRegel
                                    .prpGWayOmschrijvingSet = regel.Omschrijving
                                    .prpGWayDebetSet = 0
                                    .prpGWayCreditSet = regel.PrijsInclusief
                                    .prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
                                    .prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
                                    .prpGWayGrootboekNummerSet = grootboekAcco
                                    .prpGWayBtwIDSet = enmGWayBtwID.Geen
                                    .prpGWayBtwTypeSet = enmGWayBtwType.Geen
                                End With
                                Continue For
                            End If
                        Else
                            If regel.PrijsInclusief <> 0 Then
                                factuur.CustomTag = New Status(ImportStatus.Mislukt, $"Geen grootboekrekening op regel '{regel.Omschrijving}' van factuur {factuur.Factuurnummer}")
                                Return factuur
                            End If
                            indexRegel -= 1
                            Continue For
                        End If

                        ' With BtwPlichtig the row is split: the exclusive price is credited to
                        ' the revenue ledger, and the difference goes to the VAT ledger on the
                        ' next line. Example: inclusive 121 and exclusive 100 give a credit of 100
                        ' and a VAT line of 21. Without BtwPlichtig, the inclusive price is
                        ' credited on one line with no VAT.
                        If InstellingenBeheerController.InstanceGet.GetObservableObject.BtwPlichtig Then
                            With snelVerkoopRegel
                                .prpGWayOmschrijvingSet = regel.Omschrijving
                                .prpGWayDebetSet = 0
                                .prpGWayCreditSet = regel.PrijsExclusief
                                .prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
                                .prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
                                .prpGWayGrootboekNummerSet = grootboekAcco
                                .prpGWayBtwIDSet = enmGWayBtwID.Geen
                                .prpGWayBtwTypeSet = enmGWayBtwType.Geen
                            End With
                            ' When the inclusive and exclusive prices are equal, no VAT line is
                            ' written and the revenue line keeps VAT type Geen.
                            If regel.PrijsInclusief - regel.PrijsExclusief <> 0 Then
                                ' The revenue line is marked as a sales-VAT line before its VAT
                                ' code is chosen.
                                snelVerkoopRegel.prpGWayBtwTypeSet = enmGWayBtwType.Verkopen
                                ' VAT rate IDs 1 to 5 map to a VAT code. Any other ID stops the
                                ' export with Mislukt.
                                If regel.BtwPercentage.ID = 1 Then
                                    snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Geen
                                ElseIf regel.BtwPercentage.ID = 2 Then
                                    snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Laag
                                ElseIf regel.BtwPercentage.ID = 3 Then
                                    snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Hoog
                                ElseIf regel.BtwPercentage.ID = 4 Then
                                    snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Overig
                                ElseIf regel.BtwPercentage.ID = 5 Then
                                    snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Overig
                                Else
                                    factuur.CustomTag = New Status(ImportStatus.Mislukt, $"Onbekend btw-tarief  op regel '{regel.Omschrijving}' van factuur {factuur.Factuurnummer}")
                                    Return factuur
                                End If
                                ' Claims the next line for the VAT amount, reusing or appending as
                                ' above.
                                indexRegel += 1
                                If indexRegel > journaalPost.prpAantalRegels Then
                                    snelVerkoopRegel = journaalPost.mtdJpRegelAdd
                                Else
                                    snelVerkoopRegel = journaalPost.mtdGetJournaalRegelOpIndex(indexRegel)
                                End If
                                With snelVerkoopRegel
                                    .prpGWayOmschrijvingSet = regel.Omschrijving
                                    .prpGWayDebetSet = 0
                                    .prpGWayCreditSet = regel.PrijsInclusief - regel.PrijsExclusief
                                    .prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
                                    .prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
                                    .prpGWayGrootboekNummerSet = regel.BtwPercentage.Grootboekrekening.Value
                                    .prpGWayBtwTypeSet = enmGWayBtwType.Verkopen
                                    ' The percentage is the one GeldigPercentage returns for the
                                    ' invoice date, not PercentageHuidig.
                                    .prpGWayBtwPercentageSet = regel.BtwPercentage.GeldigPercentage(factuur.Factuurdatum.Value)
                                End With
                                ' The VAT line gets the same VAT code as the revenue line above,
                                ' and it fails the invoice on an unknown rate ID in the same way.
                                If regel.BtwPercentage.ID = 1 Then
                                    snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Geen
                                ElseIf regel.BtwPercentage.ID = 2 Then
                                    snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Laag
                                ElseIf regel.BtwPercentage.ID = 3 Then
                                    snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Hoog
                                ElseIf regel.BtwPercentage.ID = 4 Then
                                    snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Overig
                                ElseIf regel.BtwPercentage.ID = 5 Then
                                    snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Overig
                                Else
                                    factuur.CustomTag = New Status(ImportStatus.Mislukt, $"Onbekend btw-tarief  op regel '{regel.Omschrijving}' van factuur {factuur.Factuurnummer}")
                                    Return factuur
                                End If
                            End If
                        Else
                            With snelVerkoopRegel
                                .prpGWayOmschrijvingSet = regel.Omschrijving
                                .prpGWayDebetSet = 0
                                .prpGWayCreditSet = regel.PrijsInclusief
                                .prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
                                .prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
                                .prpGWayGrootboekNummerSet = grootboekAcco
                                .prpGWayBtwIDSet = enmGWayBtwID.Geen
                                .prpGWayBtwTypeSet = enmGWayBtwType.Geen
                            End With
                        End If
                    End If
                Next
            Next
            ' indexRegel now points just past the last line written; every line from there to the
            ' end is surplus.
            indexRegel += 1
            For i As Integer = journaalPost.prpAantalRegels To indexRegel Step -1
                journaalPost.mtdJpRegelRemove(i)
            Next
            ' mtdGWayJpWijzigen reports success as a Boolean. On True, a status set earlier is
            ' kept; otherwise Gelukt is set. On False, the gateway's own error text becomes the
            ' Mislukt reason.
            If varGway.mtdGWayJpWijzigen(journaalPost) Then
                If factuur.CustomTag Is Nothing Then
                    factuur.CustomTag = New Status(ImportStatus.Gelukt, "")
                    Return factuur
                Else
                    Return factuur
                End If
            Else
                Dim foutbericht = New clsGwaySupport().mtdGWayFoutBoodschap("")
                factuur.CustomTag = New Status(ImportStatus.Mislukt, foutbericht)
            End If
        Catch ex As Exception
            ' The gateway's error text is preferred; the exception message is used only when that
            ' text is empty.
            Dim foutbericht = New clsGwaySupport().mtdGWayFoutBoodschap("")
            If String.IsNullOrEmpty(foutbericht) Then
                foutbericht = ex.Message
            End If
            factuur.CustomTag = New Status(ImportStatus.Mislukt, foutbericht)
        End Try
        Return factuur
    End Function

    ''' <summary>
    ''' Does the same rewrite as VerzamelFactuurWijzigenInSnelStart, but the rows are the invoice's
    ''' own ReserveringRegel. It adds one recovery: when the gateway reports the stored booking as
    ''' deleted, the stored ID is cleared in memory and in the database, and the invoice is booked
    ''' again through FactuurOpslaanInSnelStart.
    ''' </summary>
    Private Function FactuurWijzigenInSnelStart(factuur As Reservering) As Reservering
        If Me.varGway Is Nothing Then
            Exit Function
        End If
        With factuur
            If .JournaalpostId.GetValueOrDefault(-1) = -1 Then
                .CustomTag = New Status(ImportStatus.Mislukt, $"Onbekend journaalpostID voor factuur {factuur.Factuurnummer.GetValueOrDefault()}.")
                Return factuur
            End If
        End With
        Try
            Dim journaalPost = varGway.mtdGWayJournaalPostGet(factuur.JournaalpostId.Value)
            If journaalPost Is Nothing Then
                factuur.CustomTag = New Status(ImportStatus.Mislukt, $"Journaalpost met ID {factuur.JournaalpostId.Value} voor factuur {factuur.Factuurnummer.GetValueOrDefault()} niet gevonden .")
                Return factuur
            End If

            journaalPost.prpGWayOmschrijvingSet = factuur.ToCaption()
            journaalPost.prpGWayDatumSet = factuur.Factuurdatum
            Dim grootboekVerkoop As Integer = GetGrootboekRekeningVerkoop.Nummer
            Dim indexRegel As Integer = 1
            Dim snelVerkoopRegel As clsGWayJournaalRegel
            If indexRegel > journaalPost.prpAantalRegels Then
                snelVerkoopRegel = journaalPost.mtdJpRegelAdd
            Else
                snelVerkoopRegel = journaalPost.mtdGetJournaalRegelOpIndex(indexRegel)
            End If
            ' Set the values for the revenue record
            snelVerkoopRegel.prpGWayOmschrijvingSet = factuur.ToCaption()
            snelVerkoopRegel.prpGWayDebetSet = factuur.TotaalInclusiefBtw.GetValueOrDefault()
            snelVerkoopRegel.prpGWayCreditSet = 0
            snelVerkoopRegel.prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
            snelVerkoopRegel.prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
            snelVerkoopRegel.prpGWayGrootboekNummerSet = grootboekVerkoop
            snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Geen
            snelVerkoopRegel.prpGWayBtwTypeSet = enmGWayBtwType.Geen
            ' Only this invoice's rows are used. Line claiming, ledger checks and the VAT split
            ' follow the same rules as in VerzamelFactuurWijzigenInSnelStart.
            For Each regel In factuur.ReserveringRegel
                If regel.RegelSoort <> RegelSoort.Voorschot AndAlso regel.RegelSoort <> RegelSoort.Toeristenbelasting AndAlso Not (regel.RegelSoort = RegelSoort.Arrangement AndAlso regel.SubRegels.Any()) Then
                    indexRegel += 1
                    If indexRegel > journaalPost.prpAantalRegels Then
                        snelVerkoopRegel = journaalPost.mtdJpRegelAdd
                    Else
                        snelVerkoopRegel = journaalPost.mtdGetJournaalRegelOpIndex(indexRegel)
                    End If
                    If regel.BtwPercentage.PercentageHuidig > 0 AndAlso regel.BtwPercentage.Grootboekrekening Is Nothing Then
                        factuur.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van btw tarief '{regel.BtwPercentage.Omschrijving}' is niet ingevuld.")
                        Return factuur
                    End If

                    Dim grootboekAcco As Integer
                    If regel.Accommodatie IsNot Nothing Then
                        If regel.Accommodatie1.Grootboekrekening Is Nothing Then
                            factuur.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van accommodatie '{regel.Accommodatie1.Naam}' is niet ingevuld.")
                            Return factuur
                        Else
                            grootboekAcco = regel.Accommodatie1.Grootboekrekening.Value
                        End If
                        If regel.Accommodatie1.Eigenaar IsNot Nothing Then
                            With snelVerkoopRegel
                                .prpGWayOmschrijvingSet = regel.Omschrijving
                                .prpGWayDebetSet = 0
                                .prpGWayCreditSet = regel.PrijsInclusief
                                .prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
                                .prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
                                .prpGWayGrootboekNummerSet = grootboekAcco
                                .prpGWayBtwIDSet = enmGWayBtwID.Geen
                                .prpGWayBtwTypeSet = enmGWayBtwType.Geen
                            End With
                            Continue For
                        End If
                    ElseIf regel.Extrakosten IsNot Nothing Then
                        If regel.ExtraKosten1.Grootboekrekening Is Nothing Then
                            factuur.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van de extra kosten met code '{regel.ExtraKosten1.Code}' is niet ingevuld.")
                            Return factuur
                        Else
                            grootboekAcco = regel.ExtraKosten1.Grootboekrekening.Value
                        End If
                        If regel.ExtraKosten1.OmzetVoorEigenaar Then
                            With snelVerkoopRegel
                                .prpGWayOmschrijvingSet = regel.Omschrijving
                                .prpGWayDebetSet = 0
                                .prpGWayCreditSet = regel.PrijsInclusief
                                .prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
                                .prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
                                .prpGWayGrootboekNummerSet = grootboekAcco
                                .prpGWayBtwIDSet = enmGWayBtwID.Geen
                                .prpGWayBtwTypeSet = enmGWayBtwType.Geen
                            End With
                            Continue For
                        End If
                    Else
                        If regel.PrijsInclusief <> 0 Then
                            factuur.CustomTag = New Status(ImportStatus.Mislukt, $"Geen grootboekrekening op regel '{regel.Omschrijving}' van factuur {factuur.Factuurnummer}")
                            Return factuur
                        End If
                        indexRegel -= 1
                        Continue For
                    End If

                    If InstellingenBeheerController.InstanceGet.GetObservableObject.BtwPlichtig Then
                        With snelVerkoopRegel
                            .prpGWayOmschrijvingSet = regel.Omschrijving
                            .prpGWayDebetSet = 0
                            .prpGWayCreditSet = regel.PrijsExclusief
                            .prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
                            .prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
                            .prpGWayGrootboekNummerSet = grootboekAcco
                            .prpGWayBtwIDSet = enmGWayBtwID.Geen
                            .prpGWayBtwTypeSet = enmGWayBtwType.Geen
                        End With
                        If regel.PrijsInclusief - regel.PrijsExclusief <> 0 Then
                            snelVerkoopRegel.prpGWayBtwTypeSet = enmGWayBtwType.Verkopen
                            If regel.BtwPercentage.ID = 1 Then
                                snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Geen
                            ElseIf regel.BtwPercentage.ID = 2 Then
                                snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Laag
                            ElseIf regel.BtwPercentage.ID = 3 Then
                                snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Hoog
                            ElseIf regel.BtwPercentage.ID = 4 Then
                                snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Overig
                            ElseIf regel.BtwPercentage.ID = 5 Then
                                snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Overig
                            Else
                                factuur.CustomTag = New Status(ImportStatus.Mislukt, $"Onbekend btw-tarief  op regel '{regel.Omschrijving}' van factuur {factuur.Factuurnummer}")
                                Return factuur
                            End If
                            indexRegel += 1
                            If indexRegel > journaalPost.prpAantalRegels Then
                                snelVerkoopRegel = journaalPost.mtdJpRegelAdd
                            Else
                                snelVerkoopRegel = journaalPost.mtdGetJournaalRegelOpIndex(indexRegel)
                            End If
                            With snelVerkoopRegel
                                .prpGWayOmschrijvingSet = regel.Omschrijving
                                .prpGWayDebetSet = 0
                                .prpGWayCreditSet = regel.PrijsInclusief - regel.PrijsExclusief
                                .prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
                                .prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
                                .prpGWayGrootboekNummerSet = regel.BtwPercentage.Grootboekrekening.Value
                                .prpGWayBtwTypeSet = enmGWayBtwType.Verkopen
                                .prpGWayBtwPercentageSet = regel.BtwPercentage.GeldigPercentage(factuur.Factuurdatum.Value)
                            End With
                            If regel.BtwPercentage.ID = 1 Then
                                snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Geen
                            ElseIf regel.BtwPercentage.ID = 2 Then
                                snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Laag
                            ElseIf regel.BtwPercentage.ID = 3 Then
                                snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Hoog
                            ElseIf regel.BtwPercentage.ID = 4 Then
                                snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Overig
                            ElseIf regel.BtwPercentage.ID = 5 Then
                                snelVerkoopRegel.prpGWayBtwIDSet = enmGWayBtwID.Overig
                            Else
                                factuur.CustomTag = New Status(ImportStatus.Mislukt, $"Onbekend btw-tarief  op regel '{regel.Omschrijving}' van factuur {factuur.Factuurnummer}")
                                Return factuur
                            End If
                        End If
                    Else
                        With snelVerkoopRegel
                            .prpGWayOmschrijvingSet = regel.Omschrijving
                            .prpGWayDebetSet = 0
                            .prpGWayCreditSet = regel.PrijsInclusief
                            .prpGWayFactuurRelatiecodeSet = If(factuur.FactuurNaar, factuur.FactuurKlant.Code, factuur.Klant.Code)
                            .prpGWayFactuurNummerSet = factuur.Factuurnummer.Value
                            .prpGWayGrootboekNummerSet = grootboekAcco
                            .prpGWayBtwIDSet = enmGWayBtwID.Geen
                            .prpGWayBtwTypeSet = enmGWayBtwType.Geen
                        End With
                    End If
                End If
            Next
            ' Drops the lines that the earlier version had beyond the new content, as in the
            ' collective rewrite.
            indexRegel += 1
            For i As Integer = journaalPost.prpAantalRegels To indexRegel Step -1
                journaalPost.mtdJpRegelRemove(i)
            Next
            If varGway.mtdGWayJpWijzigen(journaalPost) Then
                If factuur.CustomTag Is Nothing Then
                    factuur.CustomTag = New Status(ImportStatus.Gelukt, "")
                    Return factuur
                Else
                    Return factuur
                End If
            Else
                ' Here the gateway's method name is passed to mtdGWayFoutBoodschap, while the
                ' other error paths pass an empty string.
                Dim foutbericht = New clsGwaySupport().mtdGWayFoutBoodschap("mtdGWayJpWijzigen")
                factuur.CustomTag = New Status(ImportStatus.Mislukt, foutbericht)
            End If
        Catch ex As Exception
            ' The deleted-booking case is recognised only by this text in the exception message.
            If ex.Message.Contains("Deze boeking is verwijderd") Then
                Try
                    ' JournaalpostId is cleared both on the object and in the database.
                    ' SyncFacturenNaarSnelStart stores a post ID only when the database row has
                    ' none, so clearing it lets the ID from the new booking be written afterwards.
                    factuur.JournaalpostId = Nothing
                    Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                        Dim resDAL = uow.Reservering.FindById(factuur.ID)
                        If resDAL.JournaalpostId.HasValue Then
                            resDAL.JournaalpostId = Nothing
                            uow.Reservering.UpdateWithoutDateTime(resDAL)
                            uow.CommitWithoutDateTime()
                        End If
                    End Using
                    ' The new booking's result is returned directly, including its Status and its
                    ' new JournaalpostId.
                    Return FactuurOpslaanInSnelStart(factuur)
                Catch ex2 As Exception
                    Dim foutbericht2 = New clsGwaySupport().mtdGWayFoutBoodschap("")
                    If String.IsNullOrEmpty(foutbericht2) Then
                        foutbericht2 = ex2.Message
                    End If
                    factuur.CustomTag = New Status(ImportStatus.Mislukt, foutbericht2)
                End Try
            End If
            ' Reached whenever the re-booking path did not return. The gateway text comes first,
            ' with the exception message as fallback.
            Dim foutbericht = New clsGwaySupport().mtdGWayFoutBoodschap("")
            If String.IsNullOrEmpty(foutbericht) Then
                foutbericht = ex.Message
            End If
            factuur.CustomTag = New Status(ImportStatus.Mislukt, foutbericht)
        End Try
        Return factuur
    End Function

    ''' <summary>
    ''' Adds the lines for one reservation row to the post being built by
    ''' VerzamelFactuurOpslaanInSnelStart or FactuurOpslaanInSnelStart. It returns Nothing when the
    ''' row was booked or skipped. When a ledger is missing, it returns mvrFactuur with a Mislukt
    ''' status, and callers stop at the first result that is not Nothing. The rules match the
    ''' rewrite methods: owner revenue goes without VAT, the VAT split applies when BtwPlichtig is
    ''' set, and zero-priced rows without a ledger are skipped.
    ''' </summary>
    Private Function Regeltoevoegen(mvrRegel As ReserveringRegel, mvrFactuur As Reservering) As Reservering
        ' Advance and tourist-tax rows add nothing to the post.
        If mvrRegel.RegelSoort = RegelSoort.Voorschot Then
            Return Nothing
        ElseIf mvrRegel.RegelSoort = RegelSoort.Toeristenbelasting Then
            Return Nothing
        ElseIf mvrRegel.RegelSoort = RegelSoort.Arrangement AndAlso mvrRegel.SubRegels.Any() Then
            ' A package line's amount is the sum of its sub lines, which are booked themselves.
            Return Nothing
        End If

        If mvrRegel.BtwPercentage.PercentageHuidig > 0 AndAlso mvrRegel.BtwPercentage.Grootboekrekening Is Nothing Then
            mvrFactuur.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van btw tarief '{mvrRegel.BtwPercentage.Omschrijving}' is niet ingevuld.")
            Return mvrFactuur
        End If
        Dim grootboekAcco As Integer
        If mvrRegel.Accommodatie IsNot Nothing Then
            If mvrRegel.Accommodatie1.Grootboekrekening Is Nothing Then
                mvrFactuur.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van accommodatie '{mvrRegel.Accommodatie1.Naam}' is niet ingevuld.")
                Return mvrFactuur
            Else
                grootboekAcco = mvrRegel.Accommodatie1.Grootboekrekening.Value
            End If
            If mvrRegel.Accommodatie1.Eigenaar IsNot Nothing Then
                ' Debit 0, with the inclusive price as credit, tied to the debtor and the invoice
                ' number.
                varGway.mtdGWayJpRegelToevoegenV616(grootboekAcco, mvrRegel.Omschrijving.Substring(0, Math.Min(100, mvrRegel.Omschrijving.Length)), 0, mvrRegel.PrijsInclusief, enmGWayRelatieSoort.Debiteur, If(mvrFactuur.FactuurNaar, mvrFactuur.FactuurKlant.Code, mvrFactuur.Klant.Code), mvrFactuur.Factuurnummer.Value, 0)
                Return Nothing
            End If
        ElseIf mvrRegel.Extrakosten IsNot Nothing Then
            If mvrRegel.ExtraKosten1.Grootboekrekening Is Nothing Then
                mvrFactuur.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van de extra kosten met code '{mvrRegel.ExtraKosten1.Code}' is niet ingevuld.")
                Return mvrFactuur
            Else
                grootboekAcco = mvrRegel.ExtraKosten1.Grootboekrekening.Value
            End If
            If mvrRegel.ExtraKosten1.OmzetVoorEigenaar Then
                varGway.mtdGWayJpRegelToevoegenV616(grootboekAcco, mvrRegel.Omschrijving.Substring(0, Math.Min(100, mvrRegel.Omschrijving.Length)), 0, mvrRegel.PrijsInclusief, enmGWayRelatieSoort.Debiteur, If(mvrFactuur.FactuurNaar, mvrFactuur.FactuurKlant.Code, mvrFactuur.Klant.Code), mvrFactuur.Factuurnummer.Value, 0)
                Return Nothing
            End If
        Else
            If mvrRegel.PrijsInclusief <> 0 Then
                mvrFactuur.CustomTag = New Status(ImportStatus.Mislukt, $"Geen grootboekrekening op regel '{mvrRegel.Omschrijving}' van factuur {mvrFactuur.Factuurnummer}")
                Return mvrFactuur
            End If
            ' A row without a ledger and with price 0 is skipped without writing a line.
            Return Nothing
        End If

        If InstellingenBeheerController.InstanceGet.GetObservableObject.BtwPlichtig Then
            ' Credits the exclusive price to the revenue ledger. When the VAT difference is not 0,
            ' it is credited on a second line to the VAT rate's ledger.
            varGway.mtdGWayJpRegelToevoegenV616(grootboekAcco, mvrRegel.Omschrijving.Substring(0, Math.Min(100, mvrRegel.Omschrijving.Length)), 0, mvrRegel.PrijsExclusief, enmGWayRelatieSoort.Debiteur, If(mvrFactuur.FactuurNaar, mvrFactuur.FactuurKlant.Code, mvrFactuur.Klant.Code), mvrFactuur.Factuurnummer.Value, 0)
            If mvrRegel.PrijsInclusief - mvrRegel.PrijsExclusief <> 0 Then
                varGway.mtdGWayJpRegelToevoegenV616(mvrRegel.BtwPercentage.Grootboekrekening.Value, mvrRegel.Omschrijving.Substring(0, Math.Min(100, mvrRegel.Omschrijving.Length)), 0, mvrRegel.PrijsInclusief - mvrRegel.PrijsExclusief, enmGWayRelatieSoort.Debiteur, If(mvrFactuur.FactuurNaar, mvrFactuur.FactuurKlant.Code, mvrFactuur.Klant.Code), mvrFactuur.Factuurnummer.Value, 0)
            End If
        Else
            varGway.mtdGWayJpRegelToevoegenV616(grootboekAcco, mvrRegel.Omschrijving.Substring(0, Math.Min(100, mvrRegel.Omschrijving.Length)), 0, mvrRegel.PrijsInclusief, enmGWayRelatieSoort.Debiteur, If(mvrFactuur.FactuurNaar, mvrFactuur.FactuurKlant.Code, mvrFactuur.Klant.Code), mvrFactuur.Factuurnummer.Value, 0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Books a status 15 invoice that has no post yet. It starts a new post on the sales ledger day
    ''' book with the reservation number and caption, and adds a first line debiting the invoice
    ''' total to the debtor. It then books every row of every part invoice through Regeltoevoegen.
    ''' Closing the post returns its ID, which is kept on JournaalpostId for
    ''' SyncFacturenNaarSnelStart to store.
    ''' </summary>
    Private Function VerzamelFactuurOpslaanInSnelStart(factuur As Reservering) As Reservering
        If Me.varGway Is Nothing Then
            Exit Function
        End If
        If Not IsOpen Then Me.Openen(Me.varGway)
        With factuur
            Try
                Dim grootboekVerkoop As Integer = GetGrootboekRekeningVerkoop.Nummer
                varGway.mtdGWayJpAanmaken(.Factuurdatum, grootboekVerkoop, .Reserveringnummer, .ToCaption.Substring(0, Math.Min(100, .ToCaption.Length)))
                varGway.mtdGWayJpRegelToevoegenV616(grootboekVerkoop, .ToCaption.Substring(0, Math.Min(100, .ToCaption.Length)), .TotaalInclusiefBtw.GetValueOrDefault, 0, enmGWayRelatieSoort.Debiteur, If(.FactuurNaar, .FactuurKlant.Code, .Klant.Code), .Factuurnummer, 0)

                Dim reserveringen = ReserveringLijstController.Deelfacturen(factuur.ID)
                For Each reservering In reserveringen
                    For Each regel In reservering.ReserveringRegel
                        ' Regeltoevoegen reports a failure by returning the invoice, which already
                        ' carries its Mislukt status, and that result is returned as it is.
                        Dim mvrResult = Regeltoevoegen(regel, factuur)
                        If mvrResult IsNot Nothing Then
                            Return mvrResult
                        End If
                    Next
                Next
                ' Gelukt is set before the post is closed. If closing throws, the Catch replaces
                ' it with Mislukt.
                .CustomTag = New Status(ImportStatus.Gelukt, "")
                .JournaalpostId = varGway.mtdGWayJpSluitenMetID()
            Catch ex As Exception
                Dim foutbericht = New clsGwaySupport().mtdGWayFoutBoodschap("")
                If String.IsNullOrEmpty(foutbericht) Then
                    foutbericht = ex.Message
                End If
                factuur.CustomTag = New Status(ImportStatus.Mislukt, foutbericht)
            End Try
        End With
        Return factuur
    End Function

    ''' <summary>
    ''' Guards the already-booked recovery in FactuurOpslaanInSnelStart. While it is True, a second
    ''' 'reeds ingeboekt' error from the retry is reported instead of deleting and retrying again,
    ''' so the recursion goes at most one level deep.
    ''' </summary>
    Private _InExceptionHandling As Boolean

    ''' <summary>
    ''' Books an ordinary invoice that has no post yet. It works like
    ''' VerzamelFactuurOpslaanInSnelStart but uses the invoice's own rows. If the gateway says the
    ''' invoice number is already booked, every post for this debtor and invoice number is deleted
    ''' and the booking is retried once.
    ''' </summary>
    Private Function FactuurOpslaanInSnelStart(factuur As Reservering) As Reservering
        If Me.varGway Is Nothing Then
            Exit Function
        End If
        If Not IsOpen Then Me.Openen(Me.varGway)
        With factuur
            Try
                Dim grootboekVerkoop As Integer = GetGrootboekRekeningVerkoop.Nummer
                varGway.mtdGWayJpAanmaken(.Factuurdatum, grootboekVerkoop, .Reserveringnummer, .ToCaption.Substring(0, Math.Min(100, .ToCaption.Length)))
                varGway.mtdGWayJpRegelToevoegenV616(grootboekVerkoop, .ToCaption.Substring(0, Math.Min(100, .ToCaption.Length)), .TotaalInclusiefBtw.GetValueOrDefault, 0, enmGWayRelatieSoort.Debiteur, If(.FactuurNaar, .FactuurKlant.Code, .Klant.Code), .Factuurnummer, 0)
                For Each regel In factuur.ReserveringRegel
                    Dim mvrResult = Regeltoevoegen(regel, factuur)
                    If mvrResult IsNot Nothing Then
                        Return mvrResult
                    End If
                Next
                .CustomTag = New Status(ImportStatus.Gelukt, "")
                .JournaalpostId = varGway.mtdGWayJpSluitenMetID()
            Catch ex As Exception
                'factuur is reeds aanwezig
                If ex.Message.Contains("is reeds ingeboekt") AndAlso Not _InExceptionHandling Then
                    ' Sets the guard before deleting, so the retry below cannot enter this branch
                    ' again. Finally clears the guard whether the retry succeeds, fails or throws.
                    Try
                        _InExceptionHandling = True
                        ' Posts are looked up by debtor code and invoice number, using the same
                        ' FactuurNaar rule as the booking itself.
                        Dim jpIDs = varGway.mtdGWayJpIDsMetRelatiecodeFactuurNrGet(enmGWayRelatieSoort.Debiteur, If(.FactuurNaar, .FactuurKlant.Code, .Klant.Code), .Factuurnummer)
                        'Alle factuurposten met dit nummer verwijderen (depositienota en de factuur?)
                        For Each jpId In jpIDs
                            varGway.mtdGWayJpVerwijderen(jpId)
                        Next
                        ' The retry's result is returned; the Finally below still runs before the
                        ' caller sees it.
                        Return FactuurOpslaanInSnelStart(factuur)
                    Catch ex2 As Exception
                        Dim foutbericht As String = New clsGwaySupport().mtdGWayFoutBoodschap("")
                        If String.IsNullOrEmpty(foutbericht) Then
                            foutbericht = ex2.Message
                        End If
                        .CustomTag = New Status(ImportStatus.Mislukt, foutbericht)
                        ' Exit Try leaves only this inner Try. After Finally runs, execution
                        ' continues with the generic handling below.
                        Exit Try
                    Finally
                        _InExceptionHandling = False
                    End Try
                End If
                ' Reached for any other error and after a failed retry. The gateway text comes
                ' first, with the exception message as fallback.
                Dim foutbericht2 As String = New clsGwaySupport().mtdGWayFoutBoodschap("")
                If String.IsNullOrEmpty(foutbericht2) Then
                    foutbericht2 = ex.Message
                End If
                factuur.CustomTag = New Status(ImportStatus.Mislukt, foutbericht2)

            End Try
        End With
        Return factuur
    End Function

    ''' <summary>
    ''' Handles a status 11 document that already has a post and a total of 0. Every line of the
    ''' stored post is set to zero debit and credit, VAT type and code Geen, and an empty invoice
    ''' number; the caption is kept only on the first line. A non-zero total throws instead of
    ''' returning a status, so callers pass only zero totals, as SyncFacturenNaarSnelStart does.
    ''' </summary>
    Private Function EindafrekeningOpNulStellenInSnelStart(eindAfrekening As Reservering) As Reservering
        If Me.varGway Is Nothing Then
            Exit Function
        End If

        With eindAfrekening
            If .JournaalpostId.GetValueOrDefault(-1) = -1 Then
                .CustomTag = New Status(ImportStatus.Mislukt, $"Onbekend journaalpostID voor eindafrekening {eindAfrekening.Factuurnummer.GetValueOrDefault()}.")
                Return eindAfrekening
            End If
        End With

        ' A Nothing total makes this comparison Nothing, which If treats as False, so such a
        ' document goes on to the zeroing.
        If eindAfrekening.TotaalInclusiefBtw <> 0 Then
            Throw New Exception($"Kan eindafrekening {eindAfrekening.Factuurnummer.GetValueOrDefault()} niet wijzigen, verwijder de eindafrekening en maak deze opnieuw")
        End If

        If Not IsOpen Then Me.Openen(Me.varGway)

        With eindAfrekening
            Try
                Dim journaalPost = varGway.mtdGWayJournaalPostGet(.JournaalpostId.Value)
                Dim omschrijving = .ToCaption
                ' The line count stays the same; each 1-based line is only emptied.
                For index = 1 To journaalPost.prpAantalRegels
                    Dim regel As clsGWayJournaalRegel
                    regel = journaalPost.mtdGetJournaalRegelOpIndex(index)
                    regel.prpGWayDebetSet = 0
                    regel.prpGWayCreditSet = 0
                    regel.prpGWayOmschrijvingSet = If(index = 1, .ToCaption, "")
                    regel.prpGWayBtwIDSet = enmGWayBtwID.Geen
                    regel.prpGWayBtwTypeSet = enmGWayBtwType.Geen
                    regel.prpGWayFactuurNummerSet = ""
                Next
                If varGway.mtdGWayJpWijzigen(journaalPost) Then
                    If .CustomTag Is Nothing Then
                        .CustomTag = New Status(ImportStatus.Gelukt, "")
                        Return eindAfrekening
                    Else
                        Return eindAfrekening
                    End If
                Else
                    Dim foutbericht = New clsGwaySupport().mtdGWayFoutBoodschap("")
                    .CustomTag = New Status(ImportStatus.Mislukt, foutbericht)
                End If
            Catch ex As Exception
                Dim foutbericht = New clsGwaySupport().mtdGWayFoutBoodschap("")
                If String.IsNullOrEmpty(foutbericht) Then
                    foutbericht = ex.Message
                End If
                .CustomTag = New Status(ImportStatus.Mislukt, foutbericht)
            End Try
        End With
        Return eindAfrekening
    End Function

    ''' <summary>
    ''' Books a status 11 document that has no post yet. The first line debits the total on the
    ''' sales ledger. The rental rows and extra costs belonging to KlantID, taken from every visit
    ''' reservation and its history, are booked as negative credits. After them come the extra rows,
    ''' the Provisie line and its VAT, and any advance amounts. Once the post is closed, each
    ''' settled invoice gets its own offset post through FactuurVerrekenenMetEindafrekening.
    ''' </summary>
    Private Function EindafrekeningOpslaanInSnelStart(eindAfrekening As Reservering) As Reservering
        If Me.varGway Is Nothing Then
            Exit Function
        End If
        If Not IsOpen Then Me.Openen(Me.varGway)
        With eindAfrekening
            Try
                Dim grootboekVerkoop As Integer = GetGrootboekRekeningVerkoop.Nummer
                varGway.mtdGWayJpAanmaken(.Factuurdatum, grootboekVerkoop, .Reserveringnummer, .ToCaption.Substring(0, Math.Min(100, .ToCaption.Length)))
                ' The relation code is always the document's own Klant; FactuurNaar is not
                ' consulted here.
                varGway.mtdGWayJpRegelToevoegenV616(grootboekVerkoop, .ToCaption.Substring(0, Math.Min(100, .ToCaption.Length)), .TotaalInclusiefBtw.GetValueOrDefault, 0, enmGWayRelatieSoort.Debiteur, .Klant.Code, .Factuurnummer, 0)

                ' ReadEindAfrekening supplies the visits, the extra rows, the Provisie amounts,
                ' the advances and the IDs of the invoices to offset.
                Dim eindafrekeningVMB = EindafrekeningController.ReadEindAfrekening(eindAfrekening.ID)
                ' Holds the IDs of reservations already booked, so a reservation reached through
                ' more than one visit or history list is booked only once.
                Dim bedAlInEindafrekening As New List(Of Integer)
                For Each bezoek In eindafrekeningVMB.Reserveringen
                    Dim bezoekReservering = ReserveringLijstController.FetchByID(bezoek.Id)
                    Dim wijzigingen As New List(Of Reservering)
                    ' Collects the visit's history list, then the history lists of those history
                    ' entries with status 13, and finally the visit itself.
                    Dim reserveringen = ReserveringLijstController.GetHistorieLijstReserveringen(bezoek.Id)
                    For Each wijziging In reserveringen
                        If wijziging.Status = 13 Then 'Wijziging
                            wijzigingen.AddRange(ReserveringLijstController.GetHistorieLijstReserveringen(wijziging.ID))
                        End If
                    Next
                    reserveringen.AddRange(wijzigingen)
                    reserveringen.Add(bezoekReservering)
                    For Each reservering In reserveringen
                        If bedAlInEindafrekening.Contains(reservering.ID) Then Continue For
                        ' Both counts come from the visit reservation, not from the historic one
                        ' being booked. aantalBedden counts all rental rows with an accommodation;
                        ' aantalBeddenExRes counts those whose accommodation's Eigenaar is this
                        ' document's KlantID.
                        Dim aantalBedden = bezoekReservering.ReserveringRegel.Where(Function(mvrRegel) mvrRegel.Accommodatie IsNot Nothing AndAlso mvrRegel.RegelSoort = RegelSoort.Huur).Count
                        Dim aantalBeddenExRes = bezoekReservering.ReserveringRegel.Where(Function(mvrRegel) mvrRegel.Accommodatie IsNot Nothing AndAlso mvrRegel.RegelSoort = RegelSoort.Huur AndAlso mvrRegel.Accommodatie1.Eigenaar.GetValueOrDefault() = eindAfrekening.KlantID).Count
                        bedAlInEindafrekening.Add(reservering.ID)
                        For Each regel In reservering.ReserveringRegel
                            ' Rental rows of accommodations whose Eigenaar is this KlantID are
                            ' booked at their full inclusive price, as a negative credit on the
                            ' accommodation ledger.
                            If regel.RegelSoort = RegelSoort.Huur AndAlso regel.Accommodatie IsNot Nothing AndAlso regel.Accommodatie1.Eigenaar = eindAfrekening.KlantID Then
                                Dim grootboekAcco As Integer?
                                Dim grootboekAcco2 As Integer
                                grootboekAcco = regel.Accommodatie1.Grootboekrekening
                                If grootboekAcco Is Nothing Then
                                    eindAfrekening.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van accommodatie '{regel.Accommodatie1.Naam}' is niet ingevuld.")
                                    Return eindAfrekening
                                Else
                                    grootboekAcco2 = regel.Accommodatie1.Grootboekrekening.Value

                                End If
                                varGway.mtdGWayJpRegelToevoegenV616(grootboekAcco2, regel.Omschrijving.Substring(0, Math.Min(100, regel.Omschrijving.Length)), 0, -regel.PrijsInclusief, enmGWayRelatieSoort.Debiteur, eindAfrekening.Klant.Code, eindAfrekening.Factuurnummer, 0)
                            ElseIf regel.Extrakosten IsNot Nothing AndAlso regel.ExtraKosten1.OmzetVoorEigenaar Then
                                Dim grootboekAcco As Integer?
                                Dim grootboekAcco2 As Integer
                                grootboekAcco = regel.ExtraKosten1.Grootboekrekening
                                If grootboekAcco Is Nothing Then
                                    eindAfrekening.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van de extra kosten met code '{regel.ExtraKosten1.Code}' is niet ingevuld.")
                                    Return eindAfrekening
                                Else
                                    grootboekAcco2 = regel.ExtraKosten1.Grootboekrekening.Value
                                End If
                                ' Extra costs are split by rental rows. With 4 rental rows, 1 of
                                ' them this owner's, an extra cost of 100 books -Math.Round(100 /
                                ' 4 * 1, 2), which is -25.
                                varGway.mtdGWayJpRegelToevoegenV616(grootboekAcco2, regel.Omschrijving.Substring(0, Math.Min(100, regel.Omschrijving.Length)), 0, -Math.Round(regel.PrijsInclusief / aantalBedden * aantalBeddenExRes, 2), enmGWayRelatieSoort.Debiteur, eindAfrekening.Klant.Code, eindAfrekening.Factuurnummer, 0)
                            End If
                        Next
                    Next
                Next
                ' Extra rows are booked on their accommodation's ledger at minus HuurInclusief.
                For Each extraRegel In eindafrekeningVMB.ExtraRegels
                    Dim grootboekAcco As Integer? = extraRegel.Accommodatie1.Grootboekrekening
                    Dim grootboekAcco2 = 0
                    If grootboekAcco Is Nothing Then
                        eindAfrekening.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van accommodatie '{extraRegel.Accommodatie1.Naam}' is niet ingevuld.")
                        Return eindAfrekening
                    Else
                        grootboekAcco2 = extraRegel.Accommodatie1.Grootboekrekening.Value
                    End If
                    varGway.mtdGWayJpRegelToevoegenV616(grootboekAcco2, extraRegel.Omschrijving.Substring(0, Math.Min(100, extraRegel.Omschrijving.Length)), 0, -extraRegel.HuurInclusief, enmGWayRelatieSoort.Debiteur, eindAfrekening.Klant.Code, eindAfrekening.Factuurnummer, 0)
                Next

                Dim grootboekEindafrekening = InstellingenBeheerController.InstanceGet.GetObservableObject.GrootboekrekeningEindafrekening
                Dim btwPercentageEindafrekening = InstellingenBeheerController.InstanceGet.GetObservableObject.BtwPercentageEindafrekening
                Dim btwGrootboekEindAfrekening = InstellingenBeheerController.InstanceGet.GetObservableObject.BtwPercentage1.Grootboekrekening
                Dim grootboekVooruitbetalingen As Integer? = InstellingenBeheerController.InstanceGet.GetObservableObject.GrootboekRekeningVooruitbetalingen

                ' The Provisie ledger, the VAT percentage setting and the VAT ledger must all be
                ' present. Each missing setting fails the document with its own reason.
                If grootboekEindafrekening Is Nothing Then
                    eindAfrekening.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van de eindafrekening is niet ingevuld.")
                    Return eindAfrekening
                End If
                If btwPercentageEindafrekening Is Nothing Then
                    eindAfrekening.CustomTag = New Status(ImportStatus.Mislukt, $"het btw-percentage van de eindafrekening is niet ingevuld.")
                    Return eindAfrekening
                End If

                If btwGrootboekEindAfrekening Is Nothing Then
                    eindAfrekening.CustomTag = New Status(ImportStatus.Mislukt, $"De grootboekrekening van de btw-percentage van de eindafrekening is niet ingevuld.")
                    Return eindAfrekening
                End If


                ' The Provisie amount excluding VAT is credited to the eindafrekening ledger. Its
                ' VAT is credited to the ledger of BtwPercentage1, the same ledger checked just
                ' above.
                varGway.mtdGWayJpRegelToevoegenV616(grootboekEindafrekening, "Provisie", 0, eindafrekeningVMB.ProvisieExclusiefBtw, enmGWayRelatieSoort.Debiteur, eindAfrekening.Klant.Code, eindAfrekening.Factuurnummer, 0)

                varGway.mtdGWayJpRegelToevoegenV616(InstellingenBeheerController.InstanceGet.GetObservableObject.BtwPercentage1.Grootboekrekening, "Btw provisie", 0, eindafrekeningVMB.ProvisieBtw, enmGWayRelatieSoort.Debiteur, eindAfrekening.Klant.Code, eindAfrekening.Factuurnummer, 0)
                ' The advances ledger is required only when there is an amount to book on it.
                ' Voorschot is booked as a negative credit and VerrekeningVorigVoorschot as a
                ' positive credit.
                If eindafrekeningVMB.Voorschot <> 0 Then
                    If grootboekVooruitbetalingen Is Nothing Then
                        eindAfrekening.CustomTag = New Status(ImportStatus.Mislukt, $"Grootboekrekening vooruitbetalingen is niet ingevuld.")
                        Return eindAfrekening

                    Else
                        varGway.mtdGWayJpRegelToevoegenV616(grootboekVooruitbetalingen, "Vooruitbetaling", 0, -eindafrekeningVMB.Voorschot, enmGWayRelatieSoort.Debiteur, eindAfrekening.Klant.Code, eindAfrekening.Factuurnummer, 0)

                    End If
                End If

                If eindafrekeningVMB.VerrekeningVorigVoorschot <> 0 Then
                    If grootboekVooruitbetalingen Is Nothing Then
                        eindAfrekening.CustomTag = New Status(ImportStatus.Mislukt, $"Grootboekrekening vooruitbetalingen is niet ingevuld.")
                        Return eindAfrekening
                    Else
                        varGway.mtdGWayJpRegelToevoegenV616(grootboekVooruitbetalingen, "Vorige voorschotten", 0, eindafrekeningVMB.VerrekeningVorigVoorschot, enmGWayRelatieSoort.Debiteur, eindAfrekening.Klant.Code, eindAfrekening.Factuurnummer, 0)
                    End If
                End If

                .CustomTag = New Status(ImportStatus.Gelukt, "")
                ' The document's own post is closed and its ID kept before the offsets start. The
                ' gateway's line calls name no post, and each offset starts a new one.
                .JournaalpostId = varGway.mtdGWayJpSluitenMetID()
                For Each reserveringId In eindafrekeningVMB.VerrekendeFactuurIds
                    Dim reservering = ReserveringLijstController.FetchByID(reserveringId)
                    ' An error in an offset reaches the Catch below, which sets Mislukt. The post
                    ' closed above keeps its ID on the object.
                    FactuurVerrekenenMetEindafrekening(eindafrekening:=eindAfrekening, factuur:=reservering)
                Next
            Catch ex As Exception
                Dim foutbericht = New clsGwaySupport().mtdGWayFoutBoodschap("")
                If String.IsNullOrEmpty(foutbericht) Then
                    foutbericht = ex.Message
                End If
                .CustomTag = New Status(ImportStatus.Mislukt, foutbericht)
            End Try
        End With
        Return eindAfrekening
    End Function

    ''' <summary>
    '''   Exports invoices to SnelStart.
    ''' </summary>
    Public Function SyncFacturenNaarSnelStart(laatsteExport As Date, facturen As List(Of Reservering)) As Boolean
        ' Books each invoice in facturen and reports a Status per invoice through CustomTag and
        ' ProgressChanged. It returns False when any invoice failed, and also when there is no
        ' gateway. Invoices without a number are skipped. An invoice with a stored post is
        ' rewritten or zeroed only when BoekhoudKoppelingType is geen. One without a post is
        ' booked by status: 11 through EindafrekeningOpslaanInSnelStart, 15 through
        ' VerzamelFactuurOpslaanInSnelStart, and all others through FactuurOpslaanInSnelStart.
        If Me.varGway Is Nothing Then
            Exit Function
        End If
        If Not IsOpen Then Me.Openen(Me.varGway)
        Dim succes As Boolean = True
        Dim instelling = InstellingenBeheerController.InstanceGet.GetObservableObject()
        OnProgressChanged("Facturen exporteren naar SnelStart", 75, "", Nothing)
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Try
                Dim index As Integer = 0
                For Each factuur In facturen
                    ' index counts every invoice, skipped ones included, so the progress formula
                    ' below is based on the full list.
                    index += 1
                    If Not factuur.Factuurnummer.HasValue() Then
                        Continue For
                    End If
                    Dim grootboekVerkoop As Integer = GetGrootboekRekeningVerkoop.Nummer
                    If factuur.JournaalpostId IsNot Nothing Then
                        ' Status 11 with a stored post: a zero total empties that post, and a
                        ' non-zero total leaves it alone.
                        If factuur.Status = 11 Then
                            If instelling.BoekhoudKoppelingType <> BoekhoudKoppelingTypes.geen Then
                                'Bij snelstart eindafrekening altijd opnieuw boeken.
                                Continue For
                            End If
                            If factuur.TotaalInclusiefBtw = 0 Then
                                'eindafrekeningen met de totaal gelijk aan 0, wordt saldo_nul gemaakt in snelstart.
                                'als de eindafrekening niet op nul staat, maak deze nadat de verrekeningen zijn gemaakt op nul en verwerk deze opnieuw in Garrofen
                                factuur = EindafrekeningOpNulStellenInSnelStart(eindAfrekening:=factuur)
                            Else
                                Continue For
                            End If
                        ElseIf factuur.Status = 15 Then
                            If instelling.BoekhoudKoppelingType <> BoekhoudKoppelingTypes.geen Then
                                Continue For
                            Else
                                factuur = VerzamelFactuurWijzigenInSnelStart(factuur:=factuur)
                            End If
                        Else
                            If instelling.BoekhoudKoppelingType <> BoekhoudKoppelingTypes.geen Then
                                'Bij snelstart altijd opnieuw wijzigen.
                                Continue For
                            Else
                                factuur = FactuurWijzigenInSnelStart(factuur:=factuur)
                            End If
                        End If
                    Else
                        If factuur.Status = 11 Then
                            factuur = EindafrekeningOpslaanInSnelStart(eindAfrekening:=factuur)
                        ElseIf factuur.Status = 15 Then
                            factuur = VerzamelFactuurOpslaanInSnelStart(factuur:=factuur)
                        Else
                            factuur = FactuurOpslaanInSnelStart(factuur:=factuur)
                        End If
                        ' After a successful new booking of a status 12 or 3 document with a
                        ' BronReserveringID, the document is offset against the reservation it
                        ' came from. The fetched source goes in as factuur and the new document as
                        ' creditering.
                        If DirectCast(factuur.CustomTag, Status).ImportStatus = ImportStatus.Gelukt AndAlso (factuur.Status = 12 OrElse factuur.Status = 3) And factuur.BronReserveringID IsNot Nothing Then
                            Dim creditering = ReserveringLijstController.FetchByID(factuur.BronReserveringID)
                            FacturenTegenElkaarWegboeken(factuur:=creditering, creditering:=factuur)
                        End If
                    End If
                    ' Each booking method called above leaves a Status in CustomTag on every
                    ' return path it takes here, so the DirectCast finds one.
                    If DirectCast(factuur.CustomTag, Status).ImportStatus = ImportStatus.Mislukt Then
                        succes = False
                    End If
                    ' The post ID is written to the database only when the row has none yet, using
                    ' a separate unit of work per invoice. An ID already stored is never replaced
                    ' here.
                    Try
                        Using uow2 As New UnitOfWork(DatabaseController.ConnectionStringEF)
                            Dim resDAL = uow2.Reservering.FindById(factuur.ID)
                            If Not resDAL.JournaalpostId.HasValue() Then

                                resDAL.JournaalpostId = factuur.JournaalpostId
                                uow2.Reservering.UpdateWithoutDateTime(resDAL)
                                uow2.CommitWithoutDateTime()
                            End If
                        End Using
                    Catch ex As Exception
                        ' A failed database save stops the run at once and returns False; later
                        ' invoices are not processed.
                        succes = False
                        DirectCast(factuur.CustomTag, Status).ImportStatus = ImportStatus.Mislukt
                        DirectCast(factuur.CustomTag, Status).Reden = "Opslaan factuur in Garrofen niet gelukt: " & ex.Message
                        Return succes
                    End Try
                    ' Progress runs from 75 to 100 over the list. With 10 invoices, the fourth
                    ' gives CInt(4 / 0.1 / 4) + 75, which is 85. The error text is filled in only
                    ' when the Status has a reason.
                    OnProgressChanged("Factuur exporteren naar SnelStart", Math.Min(CInt(index / (facturen.Count / 100.0) / 4) + 75, 100), If(String.IsNullOrWhiteSpace(DirectCast(factuur.CustomTag, Status).Reden), "", $"Fout bij het verwerken van factuur {factuur.Factuurnummer.ToString}: {DirectCast(factuur.CustomTag, Status).Reden}"), factuur.CustomTag)
                Next
                OnProgressChanged("Facturen geexporteerd naar SnelStart", 100, "", Nothing)
                Return succes
            Catch ex As Exception
                ' Rethrows unchanged; Using still disposes the unit of work.
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Reports whether the local customer and the SnelStart relation differ, by comparing one
    ''' concatenation of fields from each, case-sensitively. Fields are paired by position: bank
    ''' number, contact person against name, address, VAT number, e-mail, fax, account holder,
    ''' postcode, mobile, home phone, city, IBAN and BIC.
    ''' </summary>
    Private Function IsDifferent(klantGarrofen As Klant, klantSnelStart As clsGWKlant) As Boolean
        Dim bankRekening As Decimal
        ' When the local bank number parses to the same value as SnelStart's, it is replaced by
        ' SnelStart's formatted form, so 012345 against 12345 is not a difference. This changes
        ' the Klant object that was passed in.
        If Decimal.TryParse(klantGarrofen.Bankrekeningnummer, bankRekening) AndAlso bankRekening = klantSnelStart.prpRekeningnummerBank2 Then
            klantGarrofen.Bankrekeningnummer = klantSnelStart.prpRekeningnummerBank2.ToString("###############################")
        End If
        Dim compareGarrofen = $"{klantGarrofen.Bankrekeningnummer}{klantGarrofen.Contactpersoon}{klantGarrofen.Adres}{klantGarrofen.Btwnr}{klantGarrofen.Email}{klantGarrofen.Fax}{klantGarrofen.NaamRekeninghouder}{klantGarrofen.Postcode}{klantGarrofen.TelefoonMobiel}{klantGarrofen.TelefoonThuis}{klantGarrofen.Woonplaats}{klantGarrofen.IBAN}{klantGarrofen.BIC}"
        ' The all-# format drops leading zeros and renders 0 as an empty string.
        Dim compareSnelStart = $"{klantSnelStart.prpRekeningnummerBank2.ToString("###############################")}{klantSnelStart.prpNaam}{klantSnelStart.prpVestigingAdres}{klantSnelStart.prpBtwNummer}{klantSnelStart.prpEmail}{klantSnelStart.prpFax}{klantSnelStart.prpRekeningnummerNaamHouder}{klantSnelStart.prpVestigingAdresPostcode}{klantSnelStart.prpTelefoonMobiel}{klantSnelStart.prpTelefoon}{klantSnelStart.prpVestigingAdresPlaats}{klantSnelStart.prpIban}{klantSnelStart.prpBic}"
        Return If(String.Compare(compareGarrofen, compareSnelStart, False) <> 0, True, False)
    End Function

    ''' <summary>
    '''   Import ledgerAccounts from SnelStart.
    ''' </summary>
    Public Function ImportKlantenVanSnelStart(laatsteExport As Date, facturen As List(Of Reservering)) As List(Of Klant)
        ' Returns the customers to export. Without Alt held, it returns customers changed since
        ' laatsteExport or used as Klant or FactuurKlant by any invoice in facturen. With Alt
        ' alone, it returns every exportable customer; neither of these two reads SnelStart. With
        ' Alt and Shift, it reads every SnelStart relation and creates local customers for unknown
        ' codes. It then returns the exportable customers that differ from SnelStart or have no
        ' relation there.
        Dim gerepareerdeKlanten As New List(Of Klant)
        If Me.varGway Is Nothing Then
            Return gerepareerdeKlanten
        End If
        If Not IsOpen Then Me.Openen(Me.varGway)
        Dim klantenVMB = KlantLijstController.KlantenToExport()
        With My.Computer.Keyboard
            If Not .AltKeyDown Then
                ' GetValueOrDefault(Date.MaxValue) makes a customer without a modification date
                ' always pass.
                Return klantenVMB.Where(Function(k) k.DatumtijdLaatstGewijzigd.GetValueOrDefault(Date.MaxValue) >= laatsteExport OrElse facturen.Any(Function(r) r.KlantID = k.ID OrElse r.FactuurKlantID.GetValueOrDefault(-1) = k.ID)).ToList()
            ElseIf .AltKeyDown AndAlso Not .ShiftKeyDown Then
                Return klantenVMB
            Else
                gerepareerdeKlanten.AddRange(klantenVMB)
            End If
        End With

        Try
            OnProgressChanged("Klanten importeren van SnelStart", 25, "", Nothing)
            Dim klantSnelStart As New clsGWKlant()
            Dim index As Integer = 0
            ' A single relation object is advanced by mtdGWayKlantReadNext until that call returns
            ' False.
            While klantSnelStart.mtdGWayKlantReadNext
                index += 1
                ' Matches on Code against the relation code converted to text.
                Dim klantGarrofen As Klant = klantenVMB.Find(Function(k) k.Code = CStr(klantSnelStart.prpRelatieCode))
                If klantGarrofen IsNot Nothing Then
                    If Not IsDifferent(klantGarrofen, klantSnelStart) Then
                        ' A matching, unchanged relation takes the customer out of the list to
                        ' return; customers never found in SnelStart stay in it.
                        gerepareerdeKlanten.RemoveAll(Function(k) k.Code = CStr(klantSnelStart.prpRelatieCode))
                    End If
                Else
                    ' A new local customer copies SnelStart's fields and falls back to the
                    ' relation name when there is no contact person. It gets the country and
                    ' language found under the name Nederland, KlantType 0, a new Guid and the
                    ' current UTC time as modification time.
                    Dim mvrKlant As New Klant
                    With klantSnelStart
                        mvrKlant.Code = .prpRelatieCode
                        mvrKlant.Bankrekeningnummer = .prpRekeningnummerBank2
                        mvrKlant.Contactpersoon = .prpVestigingAdresContactpersoon
                        If String.IsNullOrWhiteSpace(mvrKlant.Contactpersoon) Then
                            mvrKlant.Contactpersoon = .prpNaam
                        End If
                        mvrKlant.Adres = .prpVestigingAdres
                        mvrKlant.Btwnr = .prpBtwNummer
                        mvrKlant.Email = .prpEmail
                        mvrKlant.Fax = .prpFax
                        mvrKlant.Memo = .prpMemo
                        mvrKlant.NaamRekeninghouder = .prpRekeningnummerNaamHouder
                        mvrKlant.Postcode = .prpVestigingAdresPostcode
                        mvrKlant.TelefoonMobiel = .prpTelefoonMobiel
                        mvrKlant.TelefoonThuis = .prpTelefoon
                        mvrKlant.Woonplaats = .prpVestigingAdresPlaats
                        mvrKlant.Land = LandLijstController.FindByNaam("Nederland").ID
                        mvrKlant.Taal = TaalLijstController.FindByNaam("Nederland").ID
                        mvrKlant.KlantType = 0
                    End With
                    mvrKlant.Guid = Guid.NewGuid
                    mvrKlant.DatumtijdLaatstGewijzigd = Date.UtcNow

                    Using klantController As New KlantBeheerController()
                        mvrKlant.ID = 0
                        klantController.SetKlant(mvrKlant)
                        klantController.Update(False)
                    End Using
                    OnProgressChanged("Klanten importeren van SnelStart", 37, "", mvrKlant.Tag)
                End If
            End While
            klantSnelStart = Nothing
            OnProgressChanged("Klanten geimporteerd van SnelStart", 50, "", Nothing)
            Return gerepareerdeKlanten
        Catch ex As Exception
            ' Any error ends the import, with the gateway's message as text and the original
            ' exception as inner exception.
            Throw New Exception(New clsGwaySupport().mtdGWayFoutBoodschap(""), ex)
        End Try
    End Function

    ''' <summary>
    '''   Method that will export LedgerAccounts to SnelStart.
    ''' </summary>
    Public Sub SyncKlantenNaarSnelStart(klanten As List(Of Klant))
        ' Writes each given customer to SnelStart, using its numeric Code as relation code. An
        ' existing relation is read first; otherwise a new one is started with that code. Each
        ' outcome goes into Tag: Gelukt, DeelsGelukt when the bank number could not be carried
        ' over, or Mislukt. A failure for one customer does not stop the others, and a non-numeric
        ' Code fails that customer without any gateway call.
        If Me.varGway Is Nothing Then
            Exit Sub
        End If
        If Not IsOpen Then Me.Openen(Me.varGway)


        Try
            Dim exportedLedgerAccounts As New List(Of Klant)
            OnProgressChanged("Klanten exporteren naar SnelStart", 50, "", Nothing)
            Dim index As Integer = 0
            ' One relation object is reused for all customers. mtdGWayKlantRead loads into it, and
            ' a relation that is not found only gets the new code set.
            Dim klantSnelStart As New clsGWKlant()
            For Each klant In klanten
                index += 1
                Dim klantVMB As Klant
                ' The stored customer is fetched for its Land1 country name, which the country
                ' lookup below uses.
                klantVMB = KlantBeheerController.FetchByID(klant.ID)
                Dim modelReset As New clsGWKlant()
                Dim relatieCode As Integer
                If Integer.TryParse(klant.Code, relatieCode) Then
                    If Not klantSnelStart.mtdGWayKlantRead(relatieCode) Then
                        klantSnelStart.prpRelatieCode = relatieCode
                    End If
                    Try
                        Dim bankRekeningnummer As Decimal
                        With klantSnelStart
                            ' Only bank numbers that parse as a Decimal are sent. A non-blank
                            ' value that does not parse, such as one containing letters, marks the
                            ' customer DeelsGelukt, but the export goes on. IBAN and BIC are sent
                            ' separately below.
                            If Decimal.TryParse(klant.Bankrekeningnummer, bankRekeningnummer) Then
                                .prpRekeningnummerBank2 = bankRekeningnummer
                            Else
                                If Not String.IsNullOrWhiteSpace(klant.Bankrekeningnummer) Then
                                    klant.Tag = New Status(ImportStatus.DeelsGelukt, $"Het rekeningnummer {klant.Bankrekeningnummer} kan niet worden overgenomen in SnelStart")
                                End If
                            End If
                            ' With a company name, that name becomes the relation name and the
                            ' contact person, cut to 50 characters, becomes the contact. Without
                            ' one, the contact person, cut to 50 characters, is the name.
                            If Not String.IsNullOrWhiteSpace(klant.Bedrijfsnaam) Then
                                .prpNaam = klant.Bedrijfsnaam
                                .prpVestigingAdresContactpersoon = klant.Contactpersoon.Substring(0, Math.Min(50, klant.Contactpersoon.Length))
                            Else
                                .prpNaam = klant.Contactpersoon.Substring(0, Math.Min(50, klant.Contactpersoon.Length))
                            End If
                            .prpVestigingAdres = klant.Adres
                            .prpBtwNummer = klant.Btwnr
                            .prpEmail = klant.Email
                            .prpFax = klant.Fax
                            .prpRekeningnummerNaamHouder = klant.NaamRekeninghouder
                            .prpVestigingAdresPostcode = klant.Postcode
                            .prpTelefoonMobiel = klant.TelefoonMobiel
                            .prpTelefoon = klant.TelefoonThuis
                            .prpVestigingAdresPlaats = klant.Woonplaats
                            .prpBic = klant.BIC
                            .prpIban = klant.IBAN
                            ' The country ID is looked up in SnelStart by the stored customer's
                            ' country name.
                            .prpVestigingAdresLandID = klantSnelStart.mtdGWayLandIDRead("", klantVMB.Land1.Landnaam)
                            'Overige van toepassing
                        End With
                        ' A DeelsGelukt status set above is kept on a successful write; only an
                        ' empty Tag becomes Gelukt.
                        If klantSnelStart.mtdGWayKlantWrite Then
                            If klant.Tag Is Nothing Then
                                klant.Tag = New Status(ImportStatus.Gelukt, "")
                            End If
                            ' Progress runs from 50 to 75. With 8 customers, the second gives
                            ' CInt(2 / 0.08 / 4) + 50, which is 56.
                            OnProgressChanged($"Klanten exporteren naar SnelStart", CInt(index / (klanten.Count / 100.0) / 4) + 50, "", klant.Tag)
                        Else
                            Dim foutbericht = New clsGwaySupport().mtdGWayFoutBoodschap("")
                            klant.Tag = New Status(ImportStatus.Mislukt, foutbericht)
                            OnProgressChanged($"Fout bij Klant {relatieCode} exporteren naar SnelStart: {foutbericht}", CInt(index / (klanten.Count / 100.0) / 4) + 50, "", klant.Tag)
                        End If
                        exportedLedgerAccounts.Add(klant)
                    Catch ex As Exception
                        Dim foutbericht = New clsGwaySupport().mtdGWayFoutBoodschap("")
                        klant.Tag = New Status(ImportStatus.Mislukt, (New clsGwaySupport().mtdGWayFoutBoodschap("")))
                        exportedLedgerAccounts.Add(klant)
                        OnProgressChanged($"Fout bij Klant {relatieCode} exporteren naar SnelStart: {foutbericht}", CInt(index / (klanten.Count / 100.0) / 4) + 50, "", klant.Tag)
                    End Try
                Else
                    klant.Tag = New Status(ImportStatus.Mislukt, "De relatiecode kan niet worden overgenomen in SnelStart")
                    exportedLedgerAccounts.Add(klant)
                End If
            Next
            klantSnelStart = Nothing
            OnProgressChanged("Klanten geexporteerd naar SnelStart", 75, "", Nothing)
        Catch ex As Exception
            ' Errors outside the per-customer handling end the export, with the gateway's message
            ' as text and the original exception as inner exception.
            Throw New Exception(New clsGwaySupport().mtdGWayFoutBoodschap(""), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Logs in with the given credentials on a separate, short-lived gateway and returns that
    ''' gateway's login settings. The property is read before the Using block disposes the gateway.
    ''' varGway and IsOpen are not touched, and errors are rethrown with the gateway's message.
    ''' </summary>
    Friend Function GetAdministratieSettingsViaSnelStart(ByVal username As String, ByVal password As String) As clsGWayLoginSettings
        Try
            Using gw = New clsGWaySnelStart()
                gw.Login(username, password, False)
                Return gw.prpGWayLoginSettingsGet
            End Using
        Catch ex As Exception
            Throw New Exception(New clsGwaySupport().mtdGWayFoutBoodschap(""), ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the description of a ledger number, or an empty string when there is no gateway, the
    ''' number does not exist, or anything throws.
    ''' </summary>
    Public Function GetGrootboekRekeningOmschrijving(nummer As Integer) As String
        Try
            If Me.varGway Is Nothing Then
                Return ""
            End If
            If Not IsOpen Then Me.Openen(Me.varGway)
            If (Me.varGway.mtdGWayGrootboekBestaat(nummer)) Then
                Return Me.varGway.mtdGWayGrootboekOmschrijving(nummer)
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Takes the first number of the VerkoopFacturen group, read through GetLowerBound so arrays
    ''' that do not start at 0 also work. An empty group makes GetValue throw. The description comes
    ''' from a second gateway call.
    ''' </summary>
    Private Function GetGrootboekRekeningVerkoop() As Grootboekrekening
        If Not IsOpen Then Me.Openen(Me.varGway)
        Dim ngcol As New GrootboekrekeningCollection
        Dim arrNumbers As Array

        arrNumbers = varGway.mtdGWayGrootboekNummersInGroepGet(enmGWayGrootboekGroep.VerkoopFacturen)
        Return New Grootboekrekening(arrNumbers.GetValue(arrNumbers.GetLowerBound(0)), varGway.mtdGWayGrootboekOmschrijving(arrNumbers.GetValue(arrNumbers.GetLowerBound(0))))
    End Function
    ''' <summary>
    ''' Copies every number of the Memoriaal group; the payment import uses this list to skip
    ''' memoriaal posts.
    ''' </summary>
    Private Function GetGrootboekRekeningenMemoriaal() As List(Of Integer)
        If Not IsOpen Then Me.Openen(Me.varGway)
        Dim grootboekrekeningen As New List(Of Integer)
        Dim arrNumbers As Array = varGway.mtdGWayGrootboekNummersInGroepGet(enmGWayGrootboekGroep.Memoriaal)
        For Each grootboekrekening In arrNumbers
            grootboekrekeningen.Add(grootboekrekening)
        Next
        Return grootboekrekeningen
    End Function

    ''' <summary>
    ''' Takes the last number of the Memoriaal group through GetUpperBound, unlike the sales ledger,
    ''' which takes the first of its group. With a single-member group both ends are the same, and
    ''' an empty group makes GetValue throw.
    ''' </summary>
    Private Function GetGrootboekRekeningMemoriaal() As Grootboekrekening
        If Not IsOpen Then Me.Openen(Me.varGway)
        Dim ngcol As New GrootboekrekeningCollection
        Dim arrNumbers As Array = varGway.mtdGWayGrootboekNummersInGroepGet(enmGWayGrootboekGroep.Memoriaal)
        Return New Grootboekrekening(arrNumbers.GetValue(arrNumbers.GetUpperBound(0)), varGway.mtdGWayGrootboekOmschrijving(arrNumbers.GetValue(arrNumbers.GetUpperBound(0))))
    End Function

    Private Sub Sluiten()
        Me.varGway.mtdGWayAdmiSluiten()
    End Sub

    Private Function Openen(gateway As clsGWaySnelStart) As Boolean
        ' Returns False without a gateway and leaves IsOpen unchanged.
        If gateway Is Nothing Then Return False
        Dim loginSettings As New clsGWayLoginSettings()
        Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()
        ' Server and administration name must be filled in even when an online administration ID
        ' is configured. Otherwise an InstellingenException stops the run before any login.
        If instelling.KoppelingServer.IsNullOrEmptyOrWhiteSpace OrElse instelling.KoppelingAdministratie.IsNullOrEmptyOrWhiteSpace Then
            Throw New InstellingenException("De SnelStart instellingen zijn niet opgegeven, controleer de instellingen bij 'Opties, Instellingen' op het tabblad 'SnelStart'")
        End If
        ' Logs in before choosing between online and local settings, so both routes need working
        ' credentials. The decrypted password is used again for the local administration login
        ' below.
        gateway.Login(instelling.KoppelingLoginName, Cryptography.Decrypt(instelling.KoppelingLoginPassword, Nothing), True)
        ' A positive online administration ID makes the gateway supply the settings; 0 or a
        ' missing ID builds them from the local settings.
        If instelling.KoppelingOnlineAdministrationId.GetValueOrDefault(0) > 0 Then
            loginSettings = gateway.GetSettingsForOnlineAdministration(instelling.KoppelingOnlineAdministrationId)
        Else
            With loginSettings
                .prpGWayDbSqlUserNameSet = instelling.KoppelingGebruiker ' sDBUserName
                .prpGWayDbSqlPasswordSet = instelling.KoppelingWachtwoord ' sDBUserPassword
                .prpGWayAdmiUserNameSet = instelling.KoppelingLoginName ' sAdministratieUsername
                .prpGWayAdmiUserPasswordSet = Cryptography.Decrypt(instelling.KoppelingLoginPassword, Nothing)
                .prpGWayDbAdministratieNaamSet = instelling.KoppelingAdministratie ' sAdministratieNaam
                ' KoppelingDBType 0 selects a Jet database, whose folder is KoppelingServer. Any
                ' other value uses KoppelingServer as the SQL server name.
                .prpGWayDbTypeJetSet = instelling.KoppelingDBType = 0
                If .prpGWayDbTypeJetGet Then
                    .prpGWayDbJetFolderSet = instelling.KoppelingServer
                Else
                    .prpGWayDbSqlServerNameSet = instelling.KoppelingServer
                End If
            End With
        End If
        ' IsOpen takes the result of opening, so a failed open is retried by the next call that
        ' checks it.
        IsOpen = gateway.mtdGWayAdmiOpenenViaLoginSettings(0, loginSettings)
        Return IsOpen
    End Function

    Public Sub TransactionBegin()
        ' Opens the administration first, so the transaction is started on an open administration.
        If Not IsOpen Then Me.Openen(Me.varGway)
        varGway.mtdGWayTransactionBegin()
    End Sub

    Public Sub TransactionCommit()
        varGway.mtdGWayTransactionCommit()
        ' Reports completion at 100 after the commit; if the commit throws, the report is skipped.
        OnProgressChanged("Synchronisatie voltooid", 100, "", Nothing)
    End Sub

    Public Sub TransactionRollBack()
        Me.varGway.mtdGWayTransactionRollback()
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Closes the administration and disposes the gateway, once. Errors are swallowed; if
        ' closing throws, disposedValue stays False and a later Dispose tries again.
        Try
            If Not Me.disposedValue Then
                If disposing Then
                    If Me.varGway IsNot Nothing Then
                        Me.varGway.mtdGWayAdmiSluiten()
                        Me.varGway.Dispose()
                        Me.varGway = Nothing
                    End If
                End If
            End If
            Me.disposedValue = True
        Catch ex As Exception
        End Try
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Releases the gateway now and tells the runtime that this instance needs no finalization.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
