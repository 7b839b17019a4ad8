' Connects reservation data to the Cash bookkeeping web service in four ways. Invoices and
' settlements become journal entries, and payments are exported. Paid amounts that Cash reports
' are written back as marked payments, and customers are sent as relation records. Each public
' sync method reads the settings again, fills a CASH object with removal records and entry records
' through the private builders, then serializes it to XML and imports it through a newly
' authenticated CASHWebPortClient that is disposed in a Finally block. For each invoice or
' payment, removals are queued before the new entries, so a re-export replaces the earlier
' booking. Amounts go to Cash as whole cents in strings: the invoice total is positive and revenue
' and VAT lines are negative. Progress and failures are reported through ProgressChanged, and hard
' failures reach the caller as exceptions.
Imports System.ServiceModel
Imports System.Net
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Koppeling
Imports Garrofen.ReserveringsProgramma.Sync
Imports SmartHotelClasses
Imports System.Text

Namespace Controllers
    ''' <summary>
    ''' Keeps no state of its own apart from the disposal flag and the ProgressChanged handlers.
    ''' Every method reads the settings again through InstellingenBeheerController and creates its
    ''' own Cash client, so one instance can run several syncs in a row.
    ''' </summary>
    Public Class CashController
        Implements IBoekhoudController, System.IDisposable

        ''' <summary>
        ''' Marker journal post ID placed on the payment that the paid-amount import writes.
        ''' FindBetalingIndexByJournaalpostID finds that payment on the next run, and
        ''' BetaaldNietCash leaves it out of its sum. As a result the import overwrites its own
        ''' earlier result instead of adding another payment on every run.
        ''' </summary>
        Private Const CASHBETALING As Integer = -990000

#Region "Implementation IDisposable"

        ' Om meerdere Dispose-aanroepen te detecteren
        Private disposedValue As Boolean

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Only records that disposal happened. The class holds no disposable fields, because
            ' each Cash client and each ReserveringBeheerController is created and disposed inside
            ' the method that uses it.
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Deze code is toegevoegd door Visual Basic om het juiste patroon voor schijven 
        ' implementeerbaar in te stellen.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Verwijder deze code niet. Plaats opruimcode in de Dispose(disposing As Boolean)-methode hierboven.
            Dispose(True)
            ' No finalizer is declared in this class; the call keeps the standard pattern intact
            ' for derived classes.
            GC.SuppressFinalize(Me)
        End Sub
#End Region

#End Region

#Region "Event declarations"
        ''' <summary>
        ''' Raised synchronously from OnProgressChanged with Nothing as sender. Handlers receive a
        ''' description, a percentage from 0 to 100, an error text and an optional Sync.Status.
        ''' </summary>
        Public Event ProgressChanged As EventHandler(Of ProgressChangedEventArgs) Implements IBoekhoudController.ProgressChanged
#End Region

#Region "Raise Events"
        Protected Sub OnProgressChanged(omschrijving As String, progress As Integer, foutmelding As String, status As Sync.Status)
            ' Rejects percentages outside 0 through 100 before any handler runs. Callers that
            ' compute a percentage must therefore clamp it, as SyncFacturen does with Math.Min.
            If (progress > 100) OrElse (progress < 0) Then
                Throw New ArgumentException("progress heeft een ongeldige waarde, deze mag niet kleiner zijn dan 0 en niet groter dan 100", "progress")
            Else
                RaiseEvent ProgressChanged(Nothing, New ProgressChangedEventArgs(omschrijving, progress, foutmelding, status))
            End If
        End Sub
#End Region

#Region "Implementation IBoekhoudController"

        ''' <summary>
        ''' No ledger account lookup is done for Cash: every number yields an empty string.
        ''' </summary>
        Public Function GetGrootboekRekeningOmschrijving(nummer As Integer) As String Implements IBoekhoudController.GetGrootboekRekeningOmschrijving
            Return ""
        End Function

        ''' <summary>
        ''' Both parameters are ignored and nothing is read from Cash. The progress event carries a
        ''' Gelukt status explaining that import is not supported, and the result is whatever
        ''' KlantLijstController.KlantenToExport returns from the local data.
        ''' </summary>
        Public Function ImportKlanten(laatsteexport As Date, facturen As List(Of Data.Models.Reservering)) As List(Of Data.Models.Klant) Implements IBoekhoudController.ImportKlanten
            OnProgressChanged("Klanten importeren", 25, "", New Sync.Status(ImportStatus.Gelukt, "Klanten importeren van Cash naar Garrofen wordt niet ondersteund in Cash"))
            Return KlantLijstController.KlantenToExport()
        End Function

        ''' <summary>
        ''' Runs two phases in order. Phase one exports the payments selected since laatsteExport as
        ''' journal entries and, only if Cash accepts them, stores Journaalpost -1 and currentExport
        ''' on each payment. Phase two reads the invoice export back from Cash and rewrites, per
        ''' invoice, the single payment marked with CASHBETALING. An exception in phase one, such as
        ''' a missing journal code in BetalingOpslaan, leaves the method before phase two starts.
        ''' Each phase disposes its own client in its own Finally.
        ''' </summary>
        Public Sub SyncBetalingen(laatsteExport As Date, currentExport As Date) Implements IBoekhoudController.SyncBetalingen

            OnProgressChanged("Betalingen exporteren naar Cash", 0, "", Nothing)

            'Cash aanroepen:
            Dim client = New nl.cashweb.www.CASHWebPortClient()
            Dim token As String

            Try
                Dim instellingen As Instelling = InstellingenBeheerController.InstanceGet.GetObservableObject()
                ' AsyncHelpers.RunSync blocks until the asynchronous Cash call completes, so the
                ' method stays synchronous for its caller. SendToCash authenticates again on its
                ' own client before it imports.
                Dim authenResponse = AsyncHelpers.RunSync(Of nl.cashweb.www.AuthenticateResponse)(Function() client.AuthenticateAsync(New nl.cashweb.www.AuthenticateRequest(instellingen.KoppelingServer, instellingen.KoppelingGebruiker, instellingen.KoppelingWachtwoord, "")))
                token = authenResponse.token

                ' One CASH object gathers every removal and entry of this run and is sent in a
                ' single import below. The payment list comes from BetalingenVoorExportSnelStart;
                ' when no blocking date is set, the Date default is passed.
                Dim cash As New CASH()

                'Eerst de betalingen opvertelen per factuur:
                Dim betalingen As List(Of Data.Models.Betaling) = ReserveringLijstController.BetalingenVoorExportSnelStart(laatsteExport, instellingen.BlokkerenTotEnMet.GetValueOrDefault())

                'Voeg betalingen toe:
                For Each betaling As Data.Models.Betaling In betalingen
                    'Eerst de oude verwijderen. Datum en stuknummer is de sleutel. Voor de zekerheid, als hij al eerder geëxporteerd is:
                    If betaling.Journaalpost IsNot Nothing Then
                        ' A payment with a Journaalpost value was exported before. The queued
                        ' removal uses the same period, piece number and journal code that
                        ' BetalingOpslaan writes, so Cash drops the earlier booking before the new
                        ' entries arrive.
                        VerwijderBetaling(betaling, cash)
                    End If
                    ' Adds one or two entries per payment. A payment method without a journal code
                    ' throws here, which ends the whole method.
                    BetalingOpslaan(betaling, cash)
                Next
                ' Payments are marked as exported only when the import is fully accepted, meaning
                ' response code Success and a transaction status other than Error. On failure the
                ' payments keep their stored values, and SendToCash has already reported the error
                ' through ProgressChanged.
                Dim succes As Boolean = SendToCash({cash}, instellingen)

                'Zet journaalID op de betalingen:
                If succes Then

                    Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                        For Each betaing As Data.Models.Betaling In betalingen
                            ' -1 marks the payment as booked. On a later run the Journaalpost
                            ' check above sees a value and queues a removal first.
                            betaing.Journaalpost = -1
                            betaing.LastExportBookkeeping = currentExport

                            uow.Betaling.UpdateWithoutDateTime(betaing)
                            ' The commit runs inside the loop, so each payment is saved on its
                            ' own; an error halfway leaves the payments before it already marked.
                            uow.CommitWithoutDateTime()
                        Next
                    End Using
                End If
            Finally
                If client IsNot Nothing Then
                    DirectCast(client, IDisposable).Dispose()
                End If
            End Try

            '--------------------------------------- Importeren betalingen vanuit Cash --------------------------------------------
            OnProgressChanged("Betaaldstatus importeren vanuit Cash", 0, "", Nothing)

            ' Start Facturen informatie en betaalstatus invullen
            ' CASH aanroepen:
            Dim clientBetaling As New nl.cashweb.www.CASHWebPortClient()
            ' Phase two uses a separate client and a fresh read of the settings, and reads the
            ' Cash export back to derive a paid amount per invoice.
            Dim tokenBetaling As String

            Try
                Dim instellingenBealing As Instelling = InstellingenBeheerController.InstanceGet.GetObservableObject()

                'Cash aanroepen:
                Dim authenBetaling = AsyncHelpers.RunSync(Of nl.cashweb.www.AuthenticateResponse)(Function() clientBetaling.AuthenticateAsync(New nl.cashweb.www.AuthenticateRequest(instellingenBealing.KoppelingServer, instellingenBealing.KoppelingGebruiker, instellingenBealing.KoppelingWachtwoord, "")))
                tokenBetaling = authenBetaling.token

                'export data ophalen
                Dim exportResponse = AsyncHelpers.RunSync(Of nl.cashweb.www.ExportResponse)(Function() clientBetaling.ExportAsync(New nl.cashweb.www.ExportRequest(tokenBetaling, instellingenBealing.KoppelingServer, instellingenBealing.KoppelingGebruiker, instellingenBealing.KoppelingWachtwoord, "0311P", New nl.cashweb.www.Administration() With {.admCode = instellingenBealing.KoppelingAdministratie, .admMap = ""}, 0)))
                ' The export result is text that starts with a 'Content-type: text/xml ' header.
                ' Removing it leaves XML that deserializes into a CASH object, whose Facturen list
                ' holds CASHR101 records. The next statement keeps only records whose F0309 passes
                ' IsNumeric, so the CInt calls on F0309 during matching get numeric text.
                Dim TestReserveringen = StringUtils.Deserialize(Of CASH)(exportResponse.exportResult.Replace("Content-type: text/xml ", "")).Facturen

                ' Alleen facturen met een numeriek factuurnummer
                Dim ReserveringenCash = From f In TestReserveringen Where IsNumeric(f.F0309)

                'Alle betaalde bedragen uit Cash verwijderen en daarna opnieuw toevoegen mits de debnr en factuur in huidige reserveringen en betaling voorkomen als bedrag met omschrijving Cash
                'uit Cash overschrijven. 

                'debnr & factuurnummer matchen en bedrag checken hier draait het eigenlijk om. 

                Dim reserveringen As List(Of Data.Models.Reservering) = ReserveringLijstController.AlleFacturenEnAnnuleringenVoorImportBetalingen(0, Integer.MaxValue)
                Dim betalingIndex As Integer

                ' All invoices and credit notes are loaded, using the range 0 to Integer.MaxValue.
                ' One ReserveringBeheerController serves every reservation: each Read replaces its
                ' current reservation. The inner Finally disposes it even when a reservation
                ' throws.
                Dim RBC As ReserveringBeheerController = New ReserveringBeheerController()
                Try
                    For Each reservering In reserveringen
                        ' The comparison is between nullable dates. An invoice dated on or before
                        ' BlokkerenTotEnMet gives True and is skipped. If either date is missing,
                        ' the comparison yields Nothing, GetValueOrDefault turns that into False,
                        ' and the invoice is processed.
                        If Not (reservering.Factuurdatum <= instellingenBealing.BlokkerenTotEnMet).GetValueOrDefault() Then
                            RBC.Read(reservering.ID)

                            ' Reservations without a total are left untouched.
                            If RBC.Reservering.TotaalInclusiefBtw IsNot Nothing Then

                                ' The invoice belongs to FactuurKlant when that is set, otherwise
                                ' to Klant, and this code must equal the Cash record's F0101
                                ' below.
                                Dim klantnr As String = If(reservering.FactuurKlant Is Nothing, reservering.Klant.Code, reservering.FactuurKlant.Code) ' dit is de facturant van deze factuur
                                Dim dc As CASHR101 = Nothing
                                Dim bedrag As Decimal

                                ' Matches on both invoice number and customer. The CInt round trip
                                ' normalises the Cash text: an F0309 of '0042' becomes '42' and
                                ' matches invoice number 42, and F0101 is treated the same way
                                ' against klantnr. When several records qualify, FirstOrDefault
                                ' takes the first.
                                dc = ReserveringenCash.Where(Function(fc) CInt(fc.F0309).ToString().Trim = reservering.Factuurnummer.Value.ToString() AndAlso CInt(fc.F0101).ToString().Trim = klantnr).FirstOrDefault()

                                If dc Is Nothing Then
                                    ' Without a matching Cash record, bedrag is the part of the
                                    ' total not covered by payments other than the marked one.
                                    bedrag = RBC.Reservering.TotaalInclusiefBtw.Value - BetaaldNietCash(reservering)
                                Else
                                    ' Commas are removed from F0320 and the result is divided by
                                    ' 100, so a value such as '125,50' becomes 12550 and then
                                    ' 125.5. Example: a total of 500, other payments of 200 and
                                    ' that value give bedrag 174.5.
                                    bedrag = RBC.Reservering.TotaalInclusiefBtw.Value - BetaaldNietCash(reservering) - CDec(CInt(dc.F0320.Replace(",", "")) / 100)
                                End If


                                ' At most one marked payment per reservation is looked up; -1
                                ' means none exists yet.
                                betalingIndex = RBC.Reservering.FindBetalingIndexByJournaalpostID(CASHBETALING)

                                ' Four cases. With no marked payment and bedrag 0, there is
                                ' nothing to store and the reservation is skipped. With no marked
                                ' payment and a non-zero bedrag, a payment is added. With a marked
                                ' payment of the same amount, the reservation is skipped. With a
                                ' marked payment of a different amount, including 0, that payment
                                ' is overwritten below.
                                If betalingIndex = -1 AndAlso bedrag <> 0 Then
                                    'Betaling toevoegen in Garrofen:
                                    betalingIndex = RBC.AddBetaling
                                ElseIf betalingIndex < 0 Then
                                    Continue For
                                Else
                                    If bedrag = RBC.Reservering.Betaling(betalingIndex).Bedrag Then
                                        ' gelijk dan alles ok en dus volgende reservering inlezen en verwerken.
                                        Continue For
                                    End If
                                End If
                                ' After the branches above, this point is reached only with
                                ' something to write: a newly added payment or a changed amount.
                                If bedrag <> 0 OrElse (bedrag = 0 AndAlso betalingIndex >= 0) Then
                                    ' The journal post and the Integer? argument both receive
                                    ' CASHBETALING, which is what
                                    ' FindBetalingIndexByJournaalpostID and BetaaldNietCash look
                                    ' for on later runs. The payment date is the moment of the
                                    ' import.
                                    RBC.WijzigBetaling(betalingIndex, DateTime.Now, CASHBETALING, New Integer?(CASHBETALING), bedrag, "Betalingen uit CASH")
                                    ' The flag lives on the reused controller and is never reset
                                    ' in this loop, so it stays set for every later reservation.
                                    RBC.SkipEindafrekeningCheck = True
                                    Try
                                        ' A failed update is reported as DeelsGelukt, and the loop
                                        ' goes on with the next reservation instead of ending the
                                        ' sync.
                                        RBC.Update(UpdateCheckAction.ThrowException, False, False, True)
                                    Catch ex As Exception  'foutmelding invoer proberen te verminderen als reservering off-line staat
                                        OnProgressChanged($"Fout bij importeren factuur {RBC.Reservering.Factuurnummer}, {ex.Message}", 20, "", New Sync.Status(ImportStatus.DeelsGelukt, "Factuur importeren mislukt"))
                                    End Try
                                    ' An audit record is written for each reservation that reaches
                                    ' the update step.
                                    AuditBeheerController.AddAuditRecord(CrudActie.Update, BusinessType.Reservering, Nothing, Nothing, reservering.ID, "Betaling toegevoegd vanuit Cash", 0, Nothing)

                                End If
                            End If
                        End If
                    Next
                Finally
                    If RBC IsNot Nothing Then DirectCast(RBC, IDisposable).Dispose()
                End Try

            Finally
                If clientBetaling IsNot Nothing Then
                    DirectCast(clientBetaling, IDisposable).Dispose()
                End If
            End Try

        End Sub

        ' Als alle betalingen uit cash verwijderd worden dan nog ff kijken of ze niet eerder erin zijn gezet..
        Private Function BetaaldNietCash(reservering As Data.Models.Reservering) As Decimal
            ' Sums every payment whose Journaalpost is not CASHBETALING; a payment without a
            ' journal post compares as 0 and is included. Example: payments of 100 (no journal
            ' post), 50 (journal post -1) and 30 (CASHBETALING) give 150.
            Return reservering.Betaling.Where(Function(b) b.Journaalpost.GetValueOrDefault() <> CASHBETALING).Sum(Function(b) b.Bedrag)
        End Function
        ''' <summary>
        ''' Ignores the facturen parameter and selects invoices and credit notes itself: those since
        ''' laatsteExport, limited by the blocking date. For each numbered invoice it queues a
        ''' removal of the earlier booking, then the new entries from the builder that matches its
        ''' status. Any exception from a builder ends the method before anything is sent. After
        ''' sending, it stamps every invoice with currentExport and commits, and only then throws if
        ''' the send failed.
        ''' </summary>
        Public Function SyncFacturen(laatsteExport As Date, facturen As List(Of Data.Models.Reservering), currentExport As Date) As Boolean Implements IBoekhoudController.SyncFacturen

            ' Progress starts at 50; the invoice loop then moves it between 75 and 100.
            OnProgressChanged("Klanten exporteren naar Cash", 50, "", Nothing)
            Dim instellingen As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()

            'Eerst de facturen opvertelen per klant:
            Dim nieuweFacturen As List(Of Data.Models.Reservering) = ReserveringLijstController.AlleFacturenEnAnnuleringen(laatsteExport, instellingen.BlokkerenTotEnMet)

            ' Start alle te mutaties weghalen

            Dim isOK As Boolean = True
            Dim cashlijst As New CASH()
            ' Position counter for the percentage. It counts every invoice in the list, including
            ' those without an invoice number.
            Dim FactuurNr As Integer = 0

            ' eerst alle te verwijderen mutaties toevoegen
            For Each factuur As Data.Models.Reservering In nieuweFacturen
                FactuurNr += 1
                ' Invoices without an invoice number produce no entries and no progress event, but
                ' still receive the export date further down.
                If factuur.Factuurnummer IsNot Nothing Then

                    'Eerst de oude verwijderen. Datum en stuknummer is de sleutel. Voor de zekerheid, als hij al eerder geexporteerd is:
                    VerwijderFactuur(factuur, cashlijst)
                    ' Settlements, collective invoices and all other statuses each have their own
                    ' builder. Each builder returns the same reservation with CustomTag set to
                    ' Gelukt, or throws.
                    If factuur.Status = ReserveringStatus.EindAfrekening Then
                        factuur = EindafrekeningOpslaanInSnelStart(factuur, cashlijst)
                    ElseIf factuur.Status = ReserveringStatus.VerzamelFactuur Then
                        factuur = VerzamelFactuurOpslaan(factuur, cashlijst)
                    Else
                        factuur = FactuurOpslaan(factuur, cashlijst)
                    End If

                    If factuur.CustomTag IsNot Nothing AndAlso DirectCast(factuur.CustomTag, Sync.Status).ImportStatus = ImportStatus.Mislukt Then
                        isOK = False
                    End If
                    ' The percentage is CInt(count / 100 * position / 4) + 75, capped at 100. With
                    ' 200 invoices, invoice 10 gives 200/100*10/4 = 5, so 80. Invoice 200 gives
                    ' 100 + 75, which is capped to 100. CInt rounds halves to even.
                    OnProgressChanged("Factuur exporteren naar Cash", Math.Min(CInt(nieuweFacturen.Count / 100 * FactuurNr / 4) + 75, 100), If(String.IsNullOrWhiteSpace(DirectCast(factuur.CustomTag, Sync.Status).Reden), "", $"Fout bij het verwerken van factuur {factuur.Factuurnummer.ToString}: {DirectCast(factuur.CustomTag, Sync.Status).Reden}"), DirectCast(factuur.CustomTag, Sync.Status))
                End If
            Next
            ' Two CASH objects are sent in order. The first holds only the removals. The second is
            ' cashlijst itself, which holds the same removals plus all new entries. SendToCash
            ' imports each one in its own session and returns False if either failed, but it still
            ' sends the second after a failed first.
            isOK = SendToCash({New CASH With {.MutatiesToRemove = cashlijst.MutatiesToRemove}, cashlijst}, instellingen)

            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                For Each factuur As Data.Models.Reservering In nieuweFacturen
                    Dim reservering As Data.Models.Reservering = uow.Reservering.FindById(factuur.ID)
                    ' An existing JournaalpostId is kept. -1 is written only after a successful
                    ' send, and only for invoices that had no value.
                    If Not reservering.JournaalpostId.HasValue Then
                        If isOK Then
                            reservering.JournaalpostId = New Integer?(-1)
                        End If
                    End If
                    ' The export date is stored whether or not the send succeeded.
                    reservering.LastExportBookkeeping = currentExport
                    uow.Reservering.UpdateWithoutDateTime(reservering)
                Next
                ' A single commit covers all invoices, after the loop.
                uow.CommitWithoutDateTime()
            End Using

            If Not isOK Then
                ' Thrown after the commit, so the stored export dates remain in place; the message
                ' asks the user to mark the affected invoices for export again.
                Throw New Exception("Import gestopt omdat het exporteren van de facturen is mislukt. Los de fout op, zet de betrokken facturen opnieuw op exporteren en probeer het opnieuw.")
            End If
            Return isOK
        End Function

        ''' <summary>
        ''' Sends each CASH object as a separate import, in array order. Each import gets a new
        ''' client, five-minute timeouts on open, close, send and receive, a fresh authentication,
        ''' and then ImportAsync with the serialized XML for the configured administration. A
        ''' response code other than Success and a transaction status of Error are checked
        ''' separately; each raises a Mislukt progress event carrying the Cash message and makes the
        ''' result False. A failure does not stop the loop, but an exception from a call leaves the
        ''' method after the client is disposed.
        ''' </summary>
        Private Function SendToCash(cashObject As CASH(), instellingen As Instelling) As Boolean
            'Cash aanroepen:
            Dim isOK As Boolean = True

            For Each cash In cashObject

                Dim client = New nl.cashweb.www.CASHWebPortClient()
                Try
                    'Cash aanroepen:
                    'De authenticaatie is 15 minuten houdbaar
                    'Vanwege de georginaliseerde manier van instellingen ophalen in Garrofen kan de authroisatie hier niet gedaan worden
                    'Deze moet op basis van de opbouw van het CASH object gedaan worden!
                    Dim token As String

                    client.Endpoint.Binding.CloseTimeout = TimeSpan.FromMinutes(5)
                    client.Endpoint.Binding.OpenTimeout = TimeSpan.FromMinutes(5)
                    client.Endpoint.Binding.ReceiveTimeout = TimeSpan.FromMinutes(5)
                    client.Endpoint.Binding.SendTimeout = TimeSpan.FromMinutes(5)

                    Dim authen = AsyncHelpers.RunSync(Of nl.cashweb.www.AuthenticateResponse)(Function() client.AuthenticateAsync(New nl.cashweb.www.AuthenticateRequest(instellingen.KoppelingServer, instellingen.KoppelingGebruiker, instellingen.KoppelingWachtwoord, "")))
                    token = authen.token

                    Dim importResult = AsyncHelpers.RunSync(Of nl.cashweb.www.ImportResponse)(Function() client.ImportAsync(New nl.cashweb.www.ImportRequest(token, instellingen.KoppelingServer, instellingen.KoppelingGebruiker, instellingen.KoppelingWachtwoord, StringUtils.Serialize(cash), New nl.cashweb.www.Administration() With {.admCode = instellingen.KoppelingAdministratie, .admMap = ""}, 1)))
                    Dim response = importResult.response
                    Dim transactie = importResult.transaction

                    If response.code <> APIResponseEnum.Success Then
                        Dim errmes As String = $"Export naar Cash niet gelukt. Code: {response.code.ToString()}, zie uw mail voor de meldingen. Werk deze facturen handmatig in Cash bij, of verwijder deze uit Cash en zet de export knop in Garrofen weer aan."

                        OnProgressChanged(errmes, 100, response.message, New Sync.Status(ImportStatus.Mislukt, errmes))
                        isOK = False
                    End If

                    ' Pending passes this check; only Error (3) fails the send.
                    If CInt(transactie.status) = APITransactionStatusEnum.Error Then
                        Dim errmes As String = $"Export naar Cash niet gelukt. Code: {response.code.ToString()}, zie uw mail voor de meldingen. Werk deze facturen handmatig in Cash bij, of verwijder deze uit Cash en zet de export knop in Garrofen weer aan."

                        OnProgressChanged(errmes, 100, response.message, New Sync.Status(ImportStatus.Mislukt, errmes))
                        isOK = False
                    End If
                Finally
                    If client IsNot Nothing Then
                        DirectCast(client, IDisposable).Dispose()
                    End If
                End Try
            Next
            Return isOK
        End Function

        ''' <summary>
        ''' The description is the invoice number, a space, the arrival day as dd-MM, a slash and
        ''' the departure day as dd-MM. A missing invoice number prints as 0.
        ''' </summary>
        Private Function GetOmschrijving(factuur As Data.Models.Reservering) As String
            Return $"{factuur.Factuurnummer.GetValueOrDefault.ToString} {factuur.Aankomstdatum:dd-MM}/{factuur.Vertrekdatum:dd-MM}"
        End Function

        ''' <summary>
        ''' Queues a removal keyed on three values: the booking period (yyMM of the invoice date, or
        ''' of the Date default when it is missing), the piece number (the reservation number) and
        ''' the journal code before the ';' in BoekhoudDagboekVerkoop. The invoice builders write
        ''' these same values, so the removal targets the entries of any earlier export of this
        ''' invoice. With no CASH object it returns Nothing; other failures are rethrown with the
        ''' message only.
        ''' </summary>
        Private Function VerwijderFactuur(factuur As Data.Models.Reservering, cash As CASH) As Data.Models.Reservering
            If cash Is Nothing Then
                Return Nothing
            End If
            Dim instellingen As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()

            With factuur
                Try
                    'Eerst verwijderen:
                    Dim mutatieToRemove = New MutatieToRemove()

                    mutatieToRemove.Boekperiode = .Factuurdatum.GetValueOrDefault().ToString("yyMM")
                    mutatieToRemove.Stuknummer = .Reserveringnummer.ToString()
                    mutatieToRemove.Dagboekcode = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)

                    cash.MutatiesToRemove.Add(mutatieToRemove)
                Catch exp As Exception
                    Throw New Exception(exp.Message)
                End Try
                Return factuur
            End With

        End Function

        ''' <summary>
        ''' The removal key for a payment is the period from the payment date, the payment ID as
        ''' piece number, and the journal code of its payment method, which matches what
        ''' BetalingOpslaan writes. Failures are not thrown but stored as a Mislukt status in
        ''' CustomTag.
        ''' </summary>
        Private Function VerwijderBetaling(betaling As Data.Models.Betaling, cash As CASH) As Data.Models.Betaling
            If cash Is Nothing Then
                Return Nothing
            End If
            Dim instellingen As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()
            Dim betaalwijze As Garrofen.Data.Models.Betaalwijze = BetaalwijzeLijstController.InstanceGet.GetById(betaling.Via)

            With betaling
                Try
                    'Eerst verwijderen:
                    Dim mutatieToRemove = New MutatieToRemove()

                    mutatieToRemove.Boekperiode = .Datum.ToString("yyMM")
                    mutatieToRemove.Stuknummer = .ID.ToString()
                    mutatieToRemove.Dagboekcode = betaalwijze.DagboekCode

                    cash.MutatiesToRemove.Add(mutatieToRemove)
                Catch exp As Exception
                    .CustomTag = New Sync.Status(ImportStatus.Mislukt, exp.Message)
                End Try
                Return betaling
            End With
        End Function

        ''' <summary>
        ''' Books minus the payment amount on the ledger after the ';' in BoekhoudDagboekVerkoop, in
        ''' the journal of the payment method. When the method has a KruispostRekening, a second
        ''' entry books plus the amount on that account; a payment of 50 gives '-5000' and '5000'. A
        ''' blank journal code throws before the Try, while errors inside the Try become a Mislukt
        ''' CustomTag. Journaalpost -1 is set on the object but not saved by this method.
        ''' </summary>
        Private Function BetalingOpslaan(betaling As Data.Models.Betaling, cash As CASH) As Data.Models.Betaling
            If cash Is Nothing Then
                Return Nothing
            End If
            Dim instellingen As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()

            With betaling
                Dim betaalwijze As Garrofen.Data.Models.Betaalwijze = BetaalwijzeLijstController.InstanceGet.GetById(betaling.Via)
                If String.IsNullOrWhiteSpace(betaalwijze.DagboekCode) Then
                    Throw New Exception($"Dagboekcode van betaalwijze {betaalwijze.Naam} niet ingevuld.")
                End If
                Dim reservering As Data.Models.Reservering = ReserveringLijstController.FetchByID(betaling.BetalingVanReservering)

                Try
                    Dim mutatie As Mutatie

                    mutatie = New Mutatie()

                    mutatie.Boekperiode = .Datum.ToString("yyMM")
                    mutatie.Boekdatum = .Datum.ToString("yyMMdd")
                    mutatie.Stuknummer = .ID.ToString()
                    mutatie.Dagboekcode = betaalwijze.DagboekCode
                    ' Index 1 of the split needs the setting to contain a ';'. The first part is
                    ' used as journal code elsewhere; this second part is the ledger.
                    mutatie.Grootboekrekening = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(1)
                    mutatie.Omschrijving = If(String.IsNullOrWhiteSpace(betaling.Referentie), "Betaling factuur " & reservering.Factuurnummer.ToString(), betaling.Referentie)
                    mutatie.Bedrag = CInt(.Bedrag * -100).ToString()
                    mutatie.Factuurnummer = reservering.Factuurnummer.ToString()
                    ' Only FactuurNaar = True sends the relation to FactuurKlant; any other value
                    ' selects Klant.
                    mutatie.Relatienummer = If(reservering.FactuurNaar = True, reservering.FactuurKlant.Code, reservering.Klant.Code)

                    cash.Mutaties.Add(mutatie)

                    If betaalwijze.KruispostRekening.HasValue Then
                        mutatie = New Mutatie()

                        mutatie.Boekperiode = .Datum.ToString("yyMM")
                        mutatie.Boekdatum = .Datum.ToString("yyMMdd")
                        mutatie.Stuknummer = .ID.ToString()
                        mutatie.Dagboekcode = betaalwijze.DagboekCode
                        mutatie.Grootboekrekening = betaalwijze.KruispostRekening.Value.ToString()
                        mutatie.Omschrijving = If(String.IsNullOrWhiteSpace(betaling.Referentie), "Betaling factuur " & reservering.Factuurnummer.ToString(), betaling.Referentie)
                        mutatie.Bedrag = CInt(.Bedrag * 100).ToString()
                        mutatie.Factuurnummer = reservering.Factuurnummer.ToString()
                        mutatie.Relatienummer = If(reservering.FactuurNaar = True, reservering.FactuurKlant.Code, reservering.Klant.Code)

                        cash.Mutaties.Add(mutatie)
                    End If

                    .CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
                    .Journaalpost = -1
                Catch exp As Exception
                    .CustomTag = New Sync.Status(ImportStatus.Mislukt, exp.Message)
                End Try
                Return betaling
            End With
        End Function

        ''' <summary>
        ''' Toevoegen aan een Cash object voor export facturen en creditfactuuuren.
        ''' </summary>
        ''' <param name="factuur">Factuur of credit factuur naar Cash</param>
        ''' <param name="cash">Cash objecet waar de gegevens moeten worden toegevoegd</param>
        ''' <returns>Gegevens van de factuur</returns>
        ''' <remarks></remarks>
        Private Function FactuurOpslaan(factuur As Data.Models.Reservering, cash As CASH) As Data.Models.Reservering
            If cash Is Nothing Then
                Return Nothing
            End If
            Dim instellingen As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()

            With factuur
                Try
                    Dim mutatie As Mutatie
                    mutatie = New Mutatie()

                    ' Period and booking date come from the invoice date as yyMM and yyMMdd; a
                    ' missing date falls back to the Date default.
                    mutatie.Boekperiode = .Factuurdatum.GetValueOrDefault().ToString("yyMM")
                    mutatie.Boekdatum = .Factuurdatum.GetValueOrDefault().ToString("yyMMdd")
                    mutatie.Relatienummer = If(.FactuurNaar = True, .FactuurKlant.Code, .Klant.Code)
                    mutatie.Stuknummer = .Reserveringnummer.ToString()
                    mutatie.Factuurnummer = .Factuurnummer.ToString()
                    mutatie.Dagboekcode = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)
                    mutatie.Grootboekrekening = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(1)
                    mutatie.Omschrijving = GetOmschrijving(factuur)
                    ' The invoice total is the positive side, so 121.00 becomes '12100'.
                    ' Regeltoevoegen writes the line entries as negatives, so for an invoice whose
                    ' total equals its lines, the amounts under this piece number add up to zero.
                    mutatie.Bedrag = CInt(.TotaalInclusiefBtw.GetValueOrDefault() * 100).ToString()

                    cash.Mutaties.Add(mutatie)

                    ' Every line is booked under this invoice's period, piece number and journal.
                    ' A line without a usable ledger account throws, and the Catch rethrows it, so
                    ' SyncFacturen stops.
                    For Each regel As Data.Models.ReserveringRegel In .ReserveringRegel
                        Dim result As Data.Models.Reservering = Regeltoevoegen(regel, factuur, cash)
                        If result IsNot Nothing Then
                            Return result
                        End If
                    Next

                    .CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
                    .JournaalpostId = -1
                Catch exp As Exception
                    Throw New Exception(exp.Message)
                End Try
                Return factuur
            End With
        End Function

        ''' <summary>
        ''' Writes the same header entry as FactuurOpslaan, but takes the revenue and VAT lines from
        ''' the partial invoices that Deelfacturen returns for this ID. Each line is passed with the
        ''' collective invoice as mvrFactuur, so all entries share its period, piece number and
        ''' customer rather than those of the partial invoices.
        ''' </summary>
        Private Function VerzamelFactuurOpslaan(factuur As Data.Models.Reservering, cash As CASH) As Data.Models.Reservering
            If cash Is Nothing Then
                Return Nothing
            End If
            Dim instellingen As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()

            With factuur
                Try
                    Dim mutatie As Mutatie
                    mutatie = New Mutatie()

                    mutatie.Boekperiode = .Factuurdatum.GetValueOrDefault().ToString("yyMM")
                    mutatie.Boekdatum = .Factuurdatum.GetValueOrDefault().ToString("yyMMdd")
                    mutatie.Relatienummer = If(.FactuurNaar = True, .FactuurKlant.Code, .Klant.Code)
                    mutatie.Stuknummer = .Reserveringnummer.ToString()
                    mutatie.Factuurnummer = .Factuurnummer.ToString()
                    mutatie.Dagboekcode = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)
                    mutatie.Grootboekrekening = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(1)
                    mutatie.Omschrijving = GetOmschrijving(factuur)
                    mutatie.Bedrag = CInt(.TotaalInclusiefBtw.GetValueOrDefault() * 100).ToString()

                    cash.Mutaties.Add(mutatie)
                    Dim deelfacturen As List(Of Data.Models.Reservering) = ReserveringLijstController.Deelfacturen(factuur.ID)
                    For Each deelfactuur As Data.Models.Reservering In deelfacturen
                        For Each regel As Data.Models.ReserveringRegel In deelfactuur.ReserveringRegel
                            Dim result As Data.Models.Reservering = Regeltoevoegen(regel, factuur, cash)
                            If result IsNot Nothing Then
                                Return result
                            End If
                        Next
                    Next
                    .CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
                    .JournaalpostId = -1
                Catch exp As Exception
                    Throw New Exception(exp.Message)
                End Try
                Return factuur
            End With
        End Function

        ''' <summary>
        ''' Turns one invoice line into negative entries under the invoice's piece number. The
        ''' ledger comes from the line's accommodation or extra costs. Owner lines get a single
        ''' gross entry and return early. Otherwise a VAT-liable administration gets a net entry
        ''' plus a VAT entry on the VAT rate's ledger, and a non-liable one gets a single gross
        ''' entry. Every path returns Nothing or throws, so a missing ledger setting surfaces as an
        ''' exception whose message names the line or item.
        ''' </summary>
        Private Function Regeltoevoegen(mvrRegel As Data.Models.ReserveringRegel, mvrFactuur As Data.Models.Reservering, cash As CASH) As Data.Models.Reservering
            Dim instellingen As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()
            Dim grootboekrekening As Integer?

            ' Subtotal and remark lines carry no amount of their own and produce no entry. A package
            ' line with sub lines is their sum, and they are booked themselves.
            If mvrRegel.RegelSoort = Data.Models.RegelSoort.Subtotaal Then
                Return Nothing
            ElseIf mvrRegel.RegelSoort = Data.Models.RegelSoort.Opmerking Then
                Return Nothing
            ElseIf mvrRegel.RegelSoort = Data.Models.RegelSoort.Arrangement AndAlso mvrRegel.SubRegels.Any() Then
                Return Nothing
            End If

            ' Checked for every line that gets booked, before its kind is looked at. A rate above
            ' 0 without a ledger account fails even when the line would take the owner path, which
            ' writes no VAT entry.
            If mvrRegel.BtwPercentage.PercentageHuidig > 0 AndAlso Not mvrRegel.BtwPercentage.Grootboekrekening.HasValue Then
                Throw New Exception($"De grootboekrekening van btw tarief '{mvrRegel.BtwPercentage.Omschrijving}' is niet ingevuld.")
            End If

            If mvrRegel.Accommodatie.HasValue Then
                If Not mvrRegel.Accommodatie1.Grootboekrekening.HasValue Then
                    Throw New Exception($"De grootboekrekening van accommodatie '{mvrRegel.Accommodatie1.Naam}' is niet ingevuld.")
                Else
                    grootboekrekening = mvrRegel.Accommodatie1.Grootboekrekening.Value
                End If
                ' For an owner accommodation, the full price including VAT goes to the
                ' accommodation ledger as one entry without a VAT split; a price of 121 gives
                ' '-12100'.
                If mvrRegel.Accommodatie1.Eigenaar IsNot Nothing Then
                    ' Regel is eigenaar, tegenboeking
                    Dim mutatie As New Mutatie
                    mutatie.Boekperiode = mvrFactuur.Factuurdatum.GetValueOrDefault.ToString("yyMM")
                    mutatie.Boekdatum = mvrFactuur.Factuurdatum.GetValueOrDefault.ToString("yyMMdd")
                    mutatie.Stuknummer = mvrFactuur.Reserveringnummer.ToString()
                    mutatie.Dagboekcode = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)
                    mutatie.Grootboekrekening = grootboekrekening.ToString()
                    mutatie.Omschrijving = mvrRegel.Omschrijving
                    Dim BedragInt As Integer = CInt(mvrRegel.PrijsInclusief * -100)
                    mutatie.Bedrag = BedragInt.ToString()
                    mutatie.Relatienummer = If(mvrFactuur.FactuurNaar = True, mvrFactuur.FactuurKlant.Code, mvrFactuur.Klant.Code)
                    mutatie.Aantal = "100"
                    cash.Mutaties.Add(mutatie)
                    Return Nothing
                End If
            ElseIf mvrRegel.Extrakosten.HasValue Then

                If Not mvrRegel.ExtraKosten1.Grootboekrekening.HasValue Then
                    Throw New Exception($"De grootboekrekening van de extra kosten met code '{mvrRegel.ExtraKosten1.Code}' is niet ingevuld.")
                Else
                    grootboekrekening = mvrRegel.ExtraKosten1.Grootboekrekening.Value
                End If
                ' Extra costs flagged OmzetVoorEigenaar are booked like owner accommodation: one
                ' gross entry and no VAT split.
                If mvrRegel.ExtraKosten1.OmzetVoorEigenaar Then
                    ' Regel is eigenaar, tegenboeking
                    Dim mutatie As New Mutatie
                    mutatie.Boekperiode = mvrFactuur.Factuurdatum.GetValueOrDefault.ToString("yyMM")
                    mutatie.Boekdatum = mvrFactuur.Factuurdatum.GetValueOrDefault.ToString("yyMMdd")
                    mutatie.Stuknummer = mvrFactuur.Reserveringnummer.ToString()
                    mutatie.Dagboekcode = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)
                    mutatie.Grootboekrekening = grootboekrekening.ToString()
                    mutatie.Omschrijving = mvrRegel.Omschrijving
                    Dim BedragInt As Integer = CInt(mvrRegel.PrijsInclusief * -100)
                    mutatie.Bedrag = BedragInt.ToString()
                    mutatie.Relatienummer = If(mvrFactuur.FactuurNaar = True, mvrFactuur.FactuurKlant.Code, mvrFactuur.Klant.Code)
                    mutatie.Aantal = "100"
                    cash.Mutaties.Add(mutatie)
                    Return Nothing
                End If
            ElseIf mvrRegel.RegelSoort <> Data.Models.RegelSoort.Opmerking AndAlso mvrRegel.PrijsInclusief <> 0 Then
                ' A line with neither accommodation nor extra costs is accepted only when its
                ' price is 0.
                Throw New Exception($"Geen grootboekrekening op regel '{mvrRegel.Omschrijving}' van factuur {mvrFactuur.Factuurnummer}")
            Else
                Return Nothing
            End If


            ' Example with PrijsInclusief 121 and PrijsExclusief 100. A liable administration gets
            ' '-10000' on the line's ledger and '-2100' on the VAT ledger; a non-liable one gets
            ' '-12100' on the line's ledger. The VAT entry is left out when both prices are equal.
            If instellingen.BtwPlichtig Then
                ' Factuur zelf:
                Dim mutatie As New Mutatie
                mutatie.Boekperiode = mvrFactuur.Factuurdatum.GetValueOrDefault.ToString("yyMM")
                mutatie.Boekdatum = mvrFactuur.Factuurdatum.GetValueOrDefault.ToString("yyMMdd")
                mutatie.Stuknummer = mvrFactuur.Reserveringnummer.ToString()
                mutatie.Dagboekcode = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)
                mutatie.Grootboekrekening = grootboekrekening.ToString()
                mutatie.Omschrijving = mvrRegel.Omschrijving
                mutatie.Aantal = "1"
                Dim BedragInt As Integer = CInt(mvrRegel.PrijsExclusief * -100)
                mutatie.Bedrag = BedragInt.ToString()
                mutatie.Relatienummer = If(mvrFactuur.FactuurNaar = True, mvrFactuur.FactuurKlant.Code, mvrFactuur.Klant.Code)
                cash.Mutaties.Add(mutatie)
                If (mvrRegel.PrijsInclusief - mvrRegel.PrijsExclusief) <> 0 Then
                    'Btw-Mutatie
                    mutatie = New Mutatie
                    mutatie.Aantal = "100"
                    mutatie.Boekperiode = mvrFactuur.Factuurdatum.GetValueOrDefault.ToString("yyMM")
                    mutatie.Boekdatum = mvrFactuur.Factuurdatum.GetValueOrDefault.ToString("yyMMdd")
                    mutatie.Stuknummer = mvrFactuur.Reserveringnummer.ToString()
                    mutatie.Dagboekcode = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)
                    mutatie.Grootboekrekening = mvrRegel.BtwPercentage.Grootboekrekening.Value.ToString()
                    mutatie.Omschrijving = mvrRegel.Omschrijving
                    BedragInt = CInt((mvrRegel.PrijsInclusief - mvrRegel.PrijsExclusief) * -100)
                    mutatie.Bedrag = BedragInt.ToString()
                    mutatie.Relatienummer = If(mvrFactuur.FactuurNaar = True, mvrFactuur.FactuurKlant.Code, mvrFactuur.Klant.Code)
                    cash.Mutaties.Add(mutatie)
                End If
            Else
                Dim mutatie As New Mutatie
                mutatie.Boekperiode = mvrFactuur.Factuurdatum.GetValueOrDefault.ToString("yyMM")
                mutatie.Boekdatum = mvrFactuur.Factuurdatum.GetValueOrDefault.ToString("yyMMdd")
                mutatie.Stuknummer = mvrFactuur.Reserveringnummer.ToString()
                mutatie.Dagboekcode = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)
                mutatie.Grootboekrekening = grootboekrekening.ToString()
                mutatie.Omschrijving = mvrRegel.Omschrijving
                Dim BedragInt As Integer = CInt(mvrRegel.PrijsInclusief * -100)
                mutatie.Bedrag = BedragInt.ToString()
                mutatie.Relatienummer = If(mvrFactuur.FactuurNaar = True, mvrFactuur.FactuurKlant.Code, mvrFactuur.Klant.Code)
                mutatie.Aantal = "100"
                cash.Mutaties.Add(mutatie)
            End If

            Return Nothing

        End Function

        ''' <summary>
        ''' Books a settlement. First comes a positive header entry for its total on the sales
        ''' ledger. Then, for every reservation in the settlement including its history versions,
        ''' positive entries are added for lines whose accommodation belongs to the settlement's
        ''' customer or whose extra costs are flagged OmzetVoorEigenaar. Commission goes last, as a
        ''' negative entry on GrootboekrekeningEindafrekening, with its VAT as a second negative
        ''' entry when above 0. Any failure is rethrown with only its message.
        ''' </summary>
        Private Function EindafrekeningOpslaanInSnelStart(eindAfrekening As Data.Models.Reservering, cash As CASH) As Data.Models.Reservering
            Dim instellingen As Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()
            With eindAfrekening
                Dim mutatie As Mutatie
                Try
                    Dim relatienummer As String = If(.FactuurNaar = True, eindAfrekening.FactuurKlant.Code, eindAfrekening.Klant.Code) ' key
                    Dim dagboekCode As String = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)
                    Dim grootboekrekening As String = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(1)
                    mutatie = New Mutatie()

                    ' waarden toevoegen
                    mutatie.Boekperiode = eindAfrekening.Factuurdatum.GetValueOrDefault.ToString("yyMM")
                    mutatie.Boekdatum = eindAfrekening.Factuurdatum.GetValueOrDefault.ToString("yyMMdd")
                    mutatie.Relatienummer = relatienummer
                    mutatie.Stuknummer = eindAfrekening.Reserveringnummer.ToString()
                    mutatie.Factuurnummer = eindAfrekening.Factuurnummer.ToString()
                    mutatie.Dagboekcode = dagboekCode
                    mutatie.Grootboekrekening = grootboekrekening
                    mutatie.Omschrijving = GetOmschrijving(eindAfrekening)
                    mutatie.Bedrag = CInt(eindAfrekening.TotaalInclusiefBtw.GetValueOrDefault() * 100).ToString()

                    cash.Mutaties.Add(mutatie)


                    Dim ResBeheer As EindAfrekening = EindafrekeningController.ReadEindAfrekening(eindAfrekening.ID)
                    ' Alle reserveringen van eindafrekening verwerken in CASH
                    For Each item As EindAfrekeningRegel In ResBeheer.Reserveringen ' en historische reserveringen 
                        Dim res As Reservering = ReserveringLijstController.FetchByID(item.Id)
                        ' The current version of each reservation is fetched and appended to its
                        ' history list, so the lines of every stored version are booked.
                        Dim HistLijst As List(Of Reservering) = ReserveringLijstController.GetHistorieLijstReserveringen(item.Id())
                        HistLijst.Add(res) ' Eerste (huidig) reservering toevoegen aan Historie
                        For Each Hist In HistLijst
                            For Each mvrRegel In Hist.ReserveringRegel

                                ' An accommodation line counts only when RegelSoort is
                                ' Accommodatie and the accommodation's Eigenaar equals the
                                ' settlement's KlantID. An extra costs line needs only the
                                ' OmzetVoorEigenaar flag, whoever the owner is.
                                If mvrRegel.Accommodatie.HasValue AndAlso mvrRegel.Accommodatie1.Eigenaar = eindAfrekening.KlantID AndAlso mvrRegel.RegelSoort = RegelSoort.Accommodatie Then
                                    If Not mvrRegel.Accommodatie1.Grootboekrekening.HasValue Then
                                        Throw New Exception($"De grootboekrekening van accommodatie '{mvrRegel.Accommodatie1.Naam}' is niet ingevuld.")
                                    Else
                                        grootboekrekening = mvrRegel.Accommodatie1.Grootboekrekening.Value.ToString()
                                    End If

                                    ' Regel is van eigenaar van eindafrekening, tegenboeking
                                    mutatie = New Mutatie
                                    mutatie.Boekperiode = eindAfrekening.Factuurdatum.GetValueOrDefault.ToString("yyMM")
                                    mutatie.Boekdatum = eindAfrekening.Factuurdatum.GetValueOrDefault.ToString("yyMMdd")
                                    mutatie.Stuknummer = eindAfrekening.Reserveringnummer.ToString()
                                    mutatie.Dagboekcode = dagboekCode
                                    mutatie.Grootboekrekening = grootboekrekening
                                    mutatie.Omschrijving = mvrRegel.Omschrijving
                                    ' Positive here: an owner line of 121 gives '12100', the
                                    ' reverse of the sign Regeltoevoegen gives an owner line.
                                    mutatie.Bedrag = CInt(mvrRegel.PrijsInclusief * 100).ToString()
                                    mutatie.Relatienummer = If(eindAfrekening.FactuurNaar = True, eindAfrekening.FactuurKlant.Code, eindAfrekening.Klant.Code)
                                    cash.Mutaties.Add(mutatie)
                                ElseIf mvrRegel.Extrakosten.HasValue AndAlso mvrRegel.ExtraKosten1.OmzetVoorEigenaar Then

                                    If Not mvrRegel.ExtraKosten1.Grootboekrekening.HasValue Then
                                        Throw New Exception($"De grootboekrekening van de extra kosten met code '{mvrRegel.ExtraKosten1.Code}' is niet ingevuld.")
                                    Else
                                        grootboekrekening = mvrRegel.ExtraKosten1.Grootboekrekening.Value.ToString()
                                    End If

                                    ' Regel is van eigenaar van eindafrekening, tegenboeking
                                    mutatie = New Mutatie
                                    mutatie.Boekperiode = eindAfrekening.Factuurdatum.GetValueOrDefault.ToString("yyMM")
                                    mutatie.Boekdatum = eindAfrekening.Factuurdatum.GetValueOrDefault.ToString("yyMMdd")
                                    mutatie.Stuknummer = eindAfrekening.Reserveringnummer.ToString()
                                    mutatie.Dagboekcode = dagboekCode
                                    mutatie.Grootboekrekening = grootboekrekening
                                    mutatie.Omschrijving = mvrRegel.Omschrijving
                                    mutatie.Bedrag = CInt(mvrRegel.PrijsInclusief * 100).ToString()
                                    ' For extra costs the relation is always Klant.Code, even when
                                    ' FactuurNaar sends the header to FactuurKlant.
                                    mutatie.Relatienummer = eindAfrekening.Klant.Code
                                    cash.Mutaties.Add(mutatie)
                                End If
                            Next
                        Next
                    Next

                    ' These settings are checked only after the line entries are added. A failure
                    ' still aborts the whole export, because the exception reaches SyncFacturen
                    ' before anything is sent.
                    If Not instellingen.GrootboekrekeningEindafrekening.HasValue Then
                        Throw New Exception($"De grootboekrekening van de eindafrekening is niet ingevuld.")
                    End If
                    If Not instellingen.BtwPercentageEindafrekening.HasValue Then
                        Throw New Exception($"het btw-percentage van de eindafrekening is niet ingevuld.")
                    End If
                    If Not instellingen.BtwPercentage1.Grootboekrekening.HasValue Then
                        Throw New Exception($"De grootboekrekening van de btw-percentage van de eindafrekening is niet ingevuld.")
                    End If

                    ' Verrekenlines toevoegen aan CASH object
                    ' Tegen boeking provisie gemaakt met Grootboek eindafrekening entry BTW percentage eindafrekning entry
                    mutatie = New Mutatie()
                    mutatie.Boekperiode = eindAfrekening.Factuurdatum.GetValueOrDefault.ToString("yyMM")
                    mutatie.Boekdatum = eindAfrekening.Factuurdatum.GetValueOrDefault.ToString("yyMMdd")
                    mutatie.Stuknummer = eindAfrekening.Reserveringnummer.ToString()
                    mutatie.Dagboekcode = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)
                    mutatie.Grootboekrekening = instellingen.GrootboekrekeningEindafrekening.Value.ToString()
                    mutatie.Omschrijving = "Provisie"
                    ' Bedrag verrekening 
                    Dim BedragInt As Integer = CInt(ResBeheer.ProvisieExclusiefBtw * -100)
                    mutatie.Bedrag = BedragInt.ToString()
                    mutatie.Relatienummer = eindAfrekening.Klant.Code
                    cash.Mutaties.Add(mutatie)
                    'Btw provisie
                    If ResBeheer.ProvisieBtw > 0 Then ' alleen als we wel BTW in rekening brengen
                        mutatie = New Mutatie()
                        mutatie.Boekperiode = eindAfrekening.Factuurdatum.GetValueOrDefault.ToString("yyMM")
                        mutatie.Boekdatum = eindAfrekening.Factuurdatum.GetValueOrDefault.ToString("yyMMdd")
                        mutatie.Stuknummer = eindAfrekening.Reserveringnummer.ToString()
                        mutatie.Dagboekcode = instellingen.BoekhoudDagboekVerkoop.Split(";"c)(0)
                        mutatie.Grootboekrekening = instellingen.BtwPercentage1.Grootboekrekening.Value.ToString()
                        mutatie.Omschrijving = "Btw provisie"
                        ' Bedrag verrekening 
                        Dim TegenBedragInt As Integer = CInt(ResBeheer.ProvisieBtw * -100)
                        mutatie.Bedrag = TegenBedragInt.ToString()
                        mutatie.Relatienummer = eindAfrekening.Klant.Code
                        cash.Mutaties.Add(mutatie)
                    End If

                    eindAfrekening.CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
                    eindAfrekening.JournaalpostId = -1
                Catch exp As Exception
                    Dim errMes As String = String.Empty
                    If String.IsNullOrEmpty(errMes) Then

                        errMes = exp.Message
                    End If
                    Throw New Exception(errMes)
                End Try
            End With
            Return eindAfrekening
        End Function

        ''' <summary>
        ''' Sends customers to Cash as CASHR101 records in one import. A customer whose code is
        ''' longer than 6 characters, or whose email is not empty and lacks '@', is skipped with a
        ''' DeelsGelukt event, and the other customers are still sent. A response code other than
        ''' Success, or a transaction status of Error, throws so the caller sees the failure. In the
        ''' second case the Base64 err text from Cash is decoded as UTF-8 and appended to the
        ''' message.
        ''' </summary>
        Public Sub SyncKlanten(klanten As List(Of Data.Models.Klant)) Implements IBoekhoudController.SyncKlanten

            'Cash aanroepen:
            Dim client = New nl.cashweb.www.CASHWebPortClient()
            Dim token As String

            Try

                'Cash aanroepen:
                Dim instellingen As Instelling = InstellingenBeheerController.InstanceGet.GetObservableObject()
                Dim authenResponse = AsyncHelpers.RunSync(Of nl.cashweb.www.AuthenticateResponse)(Function() client.AuthenticateAsync(New nl.cashweb.www.AuthenticateRequest(instellingen.KoppelingServer, instellingen.KoppelingGebruiker, instellingen.KoppelingWachtwoord, "")))
                token = authenResponse.token

                Dim cash As New CASH()

                For Each klant As Garrofen.Data.Models.Klant In klanten
                    If klant.Code.Length > 6 Then
                        OnProgressChanged($"Code klant {klant.Code} te lang, niet geimporteert", 33, "", New Sync.Status(ImportStatus.DeelsGelukt, "Klanten importeren mislukt, zie uw mail"))
                    ElseIf (Not String.IsNullOrWhiteSpace(klant.Email)) AndAlso (Not klant.Email.Contains("@")) Then
                        OnProgressChanged($"Email klant {klant.Code} niet correct, niet geimporteert", 33, "", New Sync.Status(ImportStatus.DeelsGelukt, "Klanten importeren mislukt, zie uw mail"))
                    Else
                        Dim bedrijfOfAchternaam As String = If(String.IsNullOrWhiteSpace(klant.Achternaam), klant.Contactpersoon, klant.Achternaam)
                        ' Values are shortened to fit: the contact person to at most 34
                        ' characters, and the surname (or the contact person when the surname is
                        ' blank) to at most 10. The trimmed code goes into F0101, the field that
                        ' the paid-amount import compares with the customer code.
                        cash.Klanten.Add(New CASHR101 With {
                                            .F0105 = klant.Adres, ' postadres
                                            .F0120 = klant.Email,
                                            .F0125 = klant.Land1.Landnaam,
                                            .F1321 = klant.Land1.Landcode,
                                            .F0103 = klant.Contactpersoon.Substring(0, Math.Min(34, klant.Contactpersoon.Length)),
                                            .F0107 = $"{klant.Postcode} {klant.Woonplaats}",
                                            .F0101 = klant.Code.Trim(), 'wordt het Debiteurnummer in Cash
                                            .F0108 = klant.TelefoonThuis,
                                            .F0102 = bedrijfOfAchternaam.Substring(0, Math.Min(bedrijfOfAchternaam.Length, 10)) ' of klant.Contactpersoon
                                            })
                    End If
                Next
                OnProgressChanged("Klanten importeren", 33, "", New Sync.Status(ImportStatus.DeelsGelukt, "Klanten importeren mislukt, zie uw mail"))
                ' Sent even when every customer was skipped, in which case the Klanten list is
                ' empty.
                Dim importResult = AsyncHelpers.RunSync(Of nl.cashweb.www.ImportResponse)(Function() client.ImportAsync(New nl.cashweb.www.ImportRequest(token, instellingen.KoppelingServer, instellingen.KoppelingGebruiker, instellingen.KoppelingWachtwoord, StringUtils.Serialize(cash), New nl.cashweb.www.Administration() With {.admCode = instellingen.KoppelingAdministratie, .admMap = ""}, 1)))
                Dim response = importResult.response
                Dim transactie = importResult.transaction

                If response.code <> APIResponseEnum.Success Then
                    OnProgressChanged("Klanten importeren", 33, "", New Sync.Status(ImportStatus.DeelsGelukt, "Klanten importeren mislukt, zie uw mail"))
                    Throw New Exception("Import gestopt omdat het importeren van de klanten is mislukt.")
                End If

                If CInt(transactie.status) = APITransactionStatusEnum.Error Then
                    OnProgressChanged("Klanten importeren", 33, "", New Sync.Status(ImportStatus.DeelsGelukt, "Klanten importeren mislukt, zie uw mail"))
                    Throw New Exception("Import gestopt omdat het importeren van de klanten is mislukt. " & System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(transactie.err)))
                End If
            Finally
                If client IsNot Nothing Then
                    DirectCast(client, IDisposable).Dispose()
                End If
            End Try

        End Sub

        ''' <summary>
        ''' The three transaction members do nothing. Each Cash import in this class is a separate
        ''' request and is not grouped by these calls.
        ''' </summary>
        Public Sub TransactionBegin() Implements IBoekhoudController.TransactionBegin

        End Sub

        Public Sub TransactionCommit() Implements IBoekhoudController.TransactionCommit

        End Sub

        Public Sub TransactionRollBack() Implements IBoekhoudController.TransactionRollBack

        End Sub

#End Region

        ''' <summary>
        ''' Codes returned in response.code. SendToCash and SyncKlanten treat only Success (1) as
        ''' success and every other value as a failure.
        ''' </summary>
        Public Enum APIResponseEnum
            Success = 1
            ErrorLogin = 2
            ErrorFile = 3
            ErrorIssueingToken = 4
            ErrorInvalidToken = 5
            ErrorCorruptedToken = 6
            ErrorUnrecognizedService = 7
            ErrorExporting = 800
            ErrorImporting = 900
            ErrorImportingTransactionFailure = 901
            ErrorTransactionDoesNotExist = 902
            ErrorImportingEmptyAdministration = 903
        End Enum

        ''' <summary>
        ''' Status of an import transaction. Only Error (3) is treated as a failure, so Pending (1)
        ''' passes the checks.
        ''' </summary>
        Public Enum APITransactionStatusEnum
            Pending = 1
            Success = 2
            [Error] = 3
        End Enum
    End Class

End Namespace
