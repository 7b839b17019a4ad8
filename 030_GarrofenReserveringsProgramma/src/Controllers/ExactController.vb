' Exchanges bookkeeping data between the reservation database and an Exact Online administration
' through the SDK client given to the constructor. The constructor caches the ID and code of every
' ledger account and checks that the client's division matches the configured one. The export and
' change methods then turn invoices, EindAfrekening and Verzamelfactuur records and payments into
' sales entries, cash entries and match sets, and they resolve ledger numbers through that cache.
' Payments move both ways: SyncBetalingen first posts and matches local payments, then derives
' what was paid in Exact from the open amounts that remain. Calls to the client are paced by
' WriteRateLimitInfo. Progress goes out through OnProgressChanged, which also throws to stop a run
' when a step fails.
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Koppeling
Imports Garrofen.ReserveringsProgramma.Sync
Imports ExactOnline.Client.Models.FinancialTransaction
Imports ExactOnline.Client.Models.SalesEntry
Imports ExactOnline.Client.Sdk
Imports ExactOnline.Client.Sdk.Exceptions
Imports ExactOnline.Client.Sdk.Helpers

Namespace Controllers
''' <summary>
''' Implements IBoekhoudController for Exact Online. An instance is bound to one client and one
''' division for its whole life. The ledger cache is filled once in the constructor, so a ledger
''' account created in Exact afterwards is only found by a new instance. The Transaction methods and
''' Dispose do no work.
''' </summary>
Public Class ExactController
    Implements Garrofen.ReserveringsProgramma.Koppeling.IBoekhoudController
    Implements IDisposable


    ''' <summary>
    ''' Journaalpost value that tags the single payment per reservation derived from Exact's open
    ''' amounts. BetalingenImporterenUitExact finds that payment by this value and writes it again.
    ''' BetaaldNietExact leaves payments with this value out of its sum, so the derived amount is
    ''' never subtracted from itself.
    ''' </summary>
    Private Const CASHBETALING = -990000

    ''' <summary>
    ''' Shared by all methods. It holds the division and the rate-limit headers of the latest
    ''' response, which WriteRateLimitInfo reads after calls.
    ''' </summary>
    Private ReadOnly _client As CustomExactOnlineClient
    ''' <summary>
    ''' ID and Code of each ledger account in the division. The constructor fills it, and it is read
    ''' only through GetGrootboekID.
    ''' </summary>
    Private _grootboeken As List(Of ExactOnline.Client.Models.Financial.GLAccount) = New List(Of ExactOnline.Client.Models.Financial.GLAccount)
    Public Sub New(client As CustomExactOnlineClient)
        _client = client
        ' Pages through all ledger accounts. Count gives the total first, then each round asks for
        ' ID and Code from offset index, and the offset grows by 60. With 130 accounts the offsets
        ' are 0, 60 and 120, which makes three page requests.
        Dim grootboekQuery = _client.For(Of ExactOnline.Client.Models.Financial.GLAccount)()
        Dim lines As Integer
        Dim index As Integer
        'Grootboeken
        lines = grootboekQuery.Count
        index = 0

        While (index < lines)
            _grootboeken.AddRange(grootboekQuery.Select({"ID", "Code"}) _
            .Skip(index) _
            .Get())
            ' Paced after each page, so loading the accounts takes at least one base pause per
            ' page.
            WriteRateLimitInfo(_client)
            index += 60
        End While

        Dim divisioncode As Integer
        ' The configured administration must parse as an integer and equal the client's Division.
        ' A non-numeric setting throws, and so does a different division, so an instance never
        ' works on another division. These checks run only after the ledger accounts were already
        ' fetched.
        If Int32.TryParse(InstellingenBeheerController.InstanceGet().GetObservableObject.KoppelingAdministratie, divisioncode) Then
            If _client.Division <> divisioncode Then
                Throw New Exception("Verkeerde divisioncode. Probeer het opnieuw.")
            End If
        Else
            Throw New Exception("Ongeldige divisioncode. controleer de instellingen en probeer het opnieuw.")
        End If

        ' The number of loaded rows must equal the count read at the start. Otherwise construction
        ' fails, rather than leaving GetGrootboekID with a partial or doubled cache.
        If _grootboeken.Count <> lines Then
            Throw New Exception("Kan geen goede verbinding maken met Exact. Probeer het opnieuw.")
        End If

    End Sub

    ''' <summary>
    ''' Paces requests using the rate-limit headers of the client's latest response. The base pause
    ''' spreads the minute's limit evenly: a MinutelyLimit of 60 gives 60 / 60 * 1000 = 1000 ms, and
    ''' a limit of 100 gives 600 ms. When fewer than 3 calls remain in the current minute, it keeps
    ''' sleeping in such steps until the reset time has passed. It blocks the calling thread and
    ''' never throws.
    ''' </summary>
    Private Shared Sub WriteRateLimitInfo(client As ExactOnline.Client.Sdk.Controllers.ExactOnlineClient)
        Try
            Dim milliseconds As Integer = 60.0 / client.EolResponseHeader.RateLimit.MinutelyLimit * 1000
            If client.EolResponseHeader.RateLimit.MinutelyRemaining < 3 Then
                ' MinutelyReset is in Unix milliseconds and the resulting offset is zero, so its
                ' DateTime holds the UTC clock time and can be compared with the UTC minute below.
                Dim minutelyReset = DateTimeOffset.FromUnixTimeMilliseconds(client.EolResponseHeader.RateLimit.MinutelyReset.Value)
                Dim nowMinute As DateTime = DateTime.UtcNow
                nowMinute = New DateTime(nowMinute.Year, nowMinute.Month, nowMinute.Day, nowMinute.Hour, nowMinute.Minute, 0, DateTimeKind.Utc)


                ' The current time is cut down to whole minutes, so the wait ends at the first
                ' whole minute at or after the reset. With a reset at 12:05:30, the minute value
                ' 12:05:00 stays below it and only 12:06:00 ends the loop. A reset at exactly
                ' 12:05:00 ends the loop at 12:05:00.
                While (Date.Compare(minutelyReset.DateTime, nowMinute) > 0)
                    Threading.Thread.Sleep(milliseconds)
                    nowMinute = DateTime.UtcNow
                    nowMinute = New DateTime(nowMinute.Year, nowMinute.Month, nowMinute.Day, nowMinute.Hour, nowMinute.Minute, 0, DateTimeKind.Utc)
                End While
            Else
                Threading.Thread.Sleep(milliseconds)
            End If
        Catch ex As Exception
            ' Any failure while reading the headers falls back to a fixed one-second pause.
            ' Examples are a response without rate-limit data, a MinutelyReset of Nothing, or a
            ' MinutelyLimit of 0, whose infinite quotient overflows the Integer conversion.
            Threading.Thread.Sleep(1000)
        End Try
    End Sub

    ''' <summary>
    ''' Exporting first means that the open amounts the import reads from Exact already include this
    ''' run's posted and matched payments. The import also subtracts those same payments on the
    ''' local side.
    ''' </summary>
    Public Sub SyncBetalingen(laatsteExport As Date, currentExport As Date) Implements IBoekhoudController.SyncBetalingen
        BetalingenExporterenNaarExact(laatsteExport, currentExport)
        BetalingenImporterenUitExact(laatsteExport)

    End Sub

    Private Sub BetalingenExporterenNaarExact(laatsteExport As Date, currentExport As Date)
        ' A Gelukt status only reports; OnProgressChanged throws only for Mislukt.
        OnProgressChanged("Betalingen exporteren naar Exact", 15, "", New Sync.Status(ImportStatus.Gelukt, ""))

        Dim tempExport As Date = laatsteExport


        Dim betalingen = ReserveringLijstController.BetalingenVoorExportSnelStart(tempExport, InstellingenBeheerController.InstanceGet().GetObservableObject.BlokkerenTotEnMet.GetValueOrDefault)
        Dim instelling As Data.Models.Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()

        ' All open receivables, with invoice number and amount, are loaded once by following the
        ' next-page link. Each payment below is then matched against this list instead of asking
        ' Exact for each payment.
        Dim facturen As New List(Of ExactOnline.Client.Models.Financial.ReceivablesList)
        Dim grootboekQuery = _client.For(Of ExactOnline.Client.Models.Financial.ReceivablesList)() _
            .Select({"InvoiceNumber", "Amount"})
        WriteRateLimitInfo(_client)
        Dim nextInvoiceQueryLink As String = ""
        ' Get writes the link to the following page into nextInvoiceQueryLink, and the loop ends
        ' when the last page leaves it empty.
        facturen.AddRange(grootboekQuery.Get(nextInvoiceQueryLink))
        WriteRateLimitInfo(_client)

        While (nextInvoiceQueryLink <> "")
            facturen.AddRange(grootboekQuery.Get(nextInvoiceQueryLink))
            WriteRateLimitInfo(_client)
        End While


        For Each betr In betalingen
            Dim mvrBetaalWijze = BetaalwijzeLijstController.InstanceGet().GetById(betr.Via)
            Dim betaling = betr

            Dim reservering As Data.Models.Reservering = ReserveringLijstController.FetchByID(betr.BetalingVanReservering)

            ' A payment method without a journal code or a ledger account (Nothing counts as 0)
            ' cannot be booked as a cash entry. Its payments are passed over without a message.
            If String.IsNullOrWhiteSpace(mvrBetaalWijze.DagboekCode) Then
                Continue For
            End If
            If mvrBetaalWijze.Grootboekrekening.GetValueOrDefault() = 0 Then
                Continue For
            End If

            Dim factuur As ExactOnline.Client.Models.Financial.ReceivablesList = Nothing
            ' Factuurnummer must have a value. Otherwise .Value throws here, outside the Try
            ' below, and the exception leaves the method without the reservation details added.
            factuur = facturen.FirstOrDefault(Function(fc) fc.InvoiceNumber = reservering.Factuurnummer.Value)

            ' No open receivable for the invoice means Exact shows nothing left to pay. A new
            ' object with Amount 0 makes the matching step below ask for a manual match instead of
            ' sending one.
            If factuur Is Nothing Then
                factuur = New ExactOnline.Client.Models.Financial.ReceivablesList
                factuur.Amount = 0
            End If

            Try
                ' Only payments without an Exact id are posted, so a payment is never posted
                ' twice. Payments that were already exported are not matched again either.
                If String.IsNullOrWhiteSpace(betaling.ExternalBookkeepingId) Then
                    Dim cashEntryRest = _client.For(Of ExactOnline.Client.Models.FinancialTransaction.CashEntry)()
                    Dim salesEntryRest = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntry)()
                    Dim cashEntry As New ExactOnline.Client.Models.FinancialTransaction.CashEntry With {
                        .JournalCode = mvrBetaalWijze.DagboekCode,
                        .Status = 50
                    }
                    ' Period and year are the calendar month and year of the payment date, so a
                    ' payment made in month 3 is booked in period 3 of that year.
                    With cashEntry
                        cashEntry.FinancialPeriod = betaling.Datum.Month
                        cashEntry.FinancialYear = betaling.Datum.Year
                    End With
                    Dim transactielijnen As List(Of ExactOnline.Client.Models.FinancialTransaction.CashEntryLine)
                    transactielijnen = New List(Of ExactOnline.Client.Models.FinancialTransaction.CashEntryLine)
                    cashEntry.CashEntryLines = transactielijnen

                    'van de boekhouding
                    With transactielijnen.AddNew()
                        ' Customer line. Its account is the FactuurKlant's Exact id when
                        ' FactuurNaar is set, and the Klant's otherwise; that id must be a GUID
                        ' string, so customers have to be synced first. Its ledger is the second
                        ' ;-separated part of BoekhoudDagboekVerkoop, so a setting of "70;1300"
                        ' gives ledger code 1300 and, in the sales entries, journal 70.
                        .Account = New Guid(If(reservering.FactuurNaar, reservering.FactuurKlant.ExternalBookkeepingId, reservering.Klant.ExternalBookkeepingId))
                        .Date = betaling.Datum
                        .GLAccount = GetGrootboekID(CInt(instelling.BoekhoudDagboekVerkoop.Split(";")(1)))
                        .AmountDC = betaling.Bedrag
                        .AmountFC = betaling.Bedrag
                        .OurRef = reservering.Factuurnummer.Value
                        .Description = betaling.Referentie
                    End With

                    ' A second line is added only when the method has a cross-posting account. It
                    ' carries the same amount negated, so the two lines balance. Without that
                    ' account the entry has a single line.
                    If mvrBetaalWijze.KruispostRekening IsNot Nothing Then
                        'van hotel
                        With transactielijnen.AddNew()
                            .Date = betaling.Datum
                            .GLAccount = GetGrootboekID(mvrBetaalWijze.KruispostRekening.Value)
                            .AmountDC = -betaling.Bedrag
                            .AmountFC = (betaling.Bedrag) * -1
                            .OurRef = reservering.Factuurnummer.Value
                            .Description = betaling.Referentie
                        End With
                    End If

                    ' After a successful Insert, cashEntry carries the EntryID and EntryNumber
                    ' assigned by Exact; they are stored locally and reused for the match.
                    ' Journaalpost -1 keeps the payment distinct from CASHBETALING, so
                    ' BetaaldNietExact still counts it.
                    If cashEntryRest.Insert(cashEntry) Then
                        WriteRateLimitInfo(_client)
                        betaling.ExternalBookkeepingId = cashEntry.EntryID.ToString
                        betaling.Journaalpost = -1
                        betaling.LastExportBookkeeping = currentExport
                        ' The payment is saved locally before the matching step, so a later
                        ' matching failure does not lead to it being posted again on the next run.
                        Using context As New ReserveringBeheerController()
                            context.UpdateBetaling(betaling)
                        End Using

                        ' The reservation's own sales entry, looked up by its stored Exact id,
                        ' supplies the year, period, journal and entry number for the first match
                        ' line.
                        Dim externeRservering = salesEntryRest.GetEntity(reservering.ExternalBookkeepingId)
                        'matchen
                        If factuur.Amount <= 0 Then
                            OnProgressChanged($"Betalingen matchen op een volledig betaalde factuur in exact niet mogelijk, match betaling {betaling.Datum:d} - {betaling.Bedrag:c} van factuur {reservering.Factuurnummer} handmatig",
                                              15, "", New Sync.Status(ImportStatus.DeelsGelukt, ""))
                            Continue For
                        End If

                        WriteRateLimitInfo(_client)

                        ' The match set pairs the sales entry with the cash entry on the
                        ' customer's account and the sales ledger code. WriteOff.Type "0" is sent
                        ' as it stands.
                        Dim match As New ExactModels.EExact
                        match.MatchSets.MatchSet.GLAccount.Code = instelling.BoekhoudDagboekVerkoop.Split(";")(1)
                        match.MatchSets.MatchSet.Account.ID = If(reservering.FactuurNaar, reservering.FactuurKlant.ExternalBookkeepingId, reservering.Klant.ExternalBookkeepingId)
                        match.MatchSets.MatchSet.WriteOff = New ExactModels.WriteOff
                        match.MatchSets.MatchSet.WriteOff.Type = "0"

                        Dim matchline As New ExactModels.MatchLine
                        With matchline
                            .Finyear = CStr(externeRservering.ReportingYear.Value)
                            .Finperiod = CStr(externeRservering.ReportingPeriod.Value)
                            .Journal = externeRservering.Journal
                            .Entry = CStr(externeRservering.EntryNumber.Value)
                            ' The first line carries the whole remaining open amount. With a comma
                            ' decimal separator in the current culture, 1234.5 formats as
                            ' "1234,50" and ends as "1234.50".
                            .Amountdc = If(factuur Is Nothing, 0, factuur.Amount).ToString("#0.00").Replace(".", "").Replace(",", ".")
                        End With
                        ' The cached open amount is lowered by the payment and floored at 0, so a
                        ' second payment on the same invoice in this run is matched against what
                        ' remains. An open amount of 500 and a payment of 200 leave 300; a further
                        ' payment of 600 then leaves 0.
                        factuur.Amount = If(factuur.Amount - betaling.Bedrag < 0, 0, factuur.Amount - betaling.Bedrag)
                        match.MatchSets.MatchSet.MatchLines.MatchLine.Add(matchline)

                        matchline = New ExactModels.MatchLine
                        With matchline
                            .Finyear = cashEntry.FinancialYear.Value.ToString
                            .Finperiod = cashEntry.FinancialPeriod.Value.ToString
                            .Journal = cashEntry.JournalCode
                            .Entry = cashEntry.EntryNumber.Value.ToString
                            ' The cash entry's line is the payment negated, so the two match lines
                            ' net the open amount against the payment.
                            .Amountdc = (-betaling.Bedrag).ToString("#0.00").Replace(".", "").Replace(",", ".")
                        End With
                        match.MatchSets.MatchSet.MatchLines.MatchLine.Add(matchline)

                        ' The match set is serialized to XML and uploaded, and the response is
                        ' read back into the same XML model. Any message type other than "2"
                        ' counts as failure.
                        Dim result = _client.UploadXML("MatchSets", StringUtils.ToXmlString(Of ExactModels.EExact)(match), New String() {})
                        Dim exactEntry As ExactModels.EExact = StringUtils.FromXmlString(Of ExactModels.EExact)(result)
                        If exactEntry.Messages.Message.Type <> "2" Then
                            OnProgressChanged($"Betalingen matchen in Exact mislukt, openstaand bedrag: {match.MatchSets.MatchSet.MatchLines.MatchLine(0).Amountdc:d}, betaling {betaling.Datum:d} - {betaling.Bedrag:c} van factuur {reservering.Factuurnummer} ",
                                              15, "", New Sync.Status(ImportStatus.DeelsGelukt, $"Betalingen matchen in Exact: {exactEntry.Messages.Message.Description}"))
                            ' On retry, the first line is set to the payment amount instead of the
                            ' whole open amount. If that also fails, the user is asked to match by
                            ' hand. Neither outcome stops the export, because both report
                            ' DeelsGelukt.
                            match.MatchSets.MatchSet.MatchLines.MatchLine(0).Amountdc = (betaling.Bedrag).ToString("#0.00").Replace(".", "").Replace(",", ".")
                            result = _client.UploadXML("MatchSets", StringUtils.ToXmlString(Of ExactModels.EExact)(match), New String() {})
                            exactEntry = StringUtils.FromXmlString(Of ExactModels.EExact)(result)
                            If exactEntry.Messages.Message.Type <> "2" Then
                                OnProgressChanged($"Betalingen matchen in Exact mislukt, match betaling {betaling.Datum:d} - {betaling.Bedrag:c} van factuur {reservering.Factuurnummer} handmatig: {exactEntry.Messages.Message.Description}",
                                                  15, "", New Sync.Status(ImportStatus.DeelsGelukt, $"Betalingen matchen in Exact: {exactEntry.Messages.Message.Description}"))
                            End If
                        End If

                    Else
                        Throw New Exception($"Fout bij exporteren van betaling van reservering: {reservering.Reserveringnummer} met betaaldatum {betaling.Datum}. {cashEntry.StatusDescription}")
                    End If
                End If
            Catch ex As Exception
                ' Any failure while posting or matching is rewrapped with the reservation number
                ' and payment date and stops the whole export. Payments posted earlier in this
                ' loop stay posted and saved.
                Throw New Exception($"Fout bij exporteren van betaling van reservering: {reservering.Reserveringnummer} met betaaldatum {betaling.Datum}. {ex.Message}")
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Sums the reservation's payments except the CASHBETALING one, which gives what is known
    ''' locally without Exact. A Journaalpost of Nothing counts as 0, so those payments are
    ''' included.
    ''' </summary>
    Private Function BetaaldNietExact(reservering As Data.Models.Reservering) As Decimal
        Return reservering.Betaling.Where(Function(b) b.Journaalpost.GetValueOrDefault <> CASHBETALING).Sum(Function(b) b.Bedrag)
    End Function

    ''' <summary>
    ''' Derives per invoice how much was paid in Exact beyond the local payments, and keeps it in
    ''' one CASHBETALING payment that is added, changed or left alone. Take a total of 1000, local
    ''' payments of 300 and 500 still open in Exact: 1000 - 300 - 500 = 200 becomes the CASHBETALING
    ''' payment. When Exact has no open receivable, the invoice counts as fully paid and the value
    ''' is 1000 - 300 = 700.
    ''' </summary>
    Private Sub BetalingenImporterenUitExact(laatsteExport As Date)
        ' Integer.MinValue to Integer.MaxValue passes the full range, so every invoice and
        ' cancellation is read. The BlokkerenTotEnMet test below then drops those dated on or
        ' before that setting.
        Dim facturen = ReserveringLijstController.AlleFacturenEnAnnuleringenVoorImportBetalingen(Integer.MinValue, Integer.MaxValue)

        OnProgressChanged("Betalingen importeren van Exact", 5, "", New Sync.Status(ImportStatus.Gelukt, ""))

        Dim instelling As Data.Models.Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()
        Dim dagboekverkoop As String = instelling.BoekhoudDagboekVerkoop.Split(";").First
        Dim grootboekverkoop As String = instelling.BoekhoudDagboekVerkoop.Split(";")(1)

        Dim facturen2 As New List(Of ExactOnline.Client.Models.Financial.ReceivablesList)
        ' The receivables are read again rather than reused from the export, so they include the
        ' matches made just before.
        Dim grootboekQuery = _client.For(Of ExactOnline.Client.Models.Financial.ReceivablesList)()
        WriteRateLimitInfo(_client)
        grootboekQuery = grootboekQuery.Select({"InvoiceNumber", "Amount"})
        Dim nextInvoiceQueryLink As String = ""
        facturen2.AddRange(grootboekQuery.Get(nextInvoiceQueryLink))
        WriteRateLimitInfo(_client)
        While (nextInvoiceQueryLink <> "")
            facturen2.AddRange(grootboekQuery.Get(nextInvoiceQueryLink))
            WriteRateLimitInfo(_client)
        End While

        Using context As New ReserveringBeheerController()
            For Each exportFactuur In facturen
                ' If either date is Nothing, the nullable comparison yields Nothing, which If
                ' treats as False, so the invoice is processed.
                If exportFactuur.Factuurdatum <= instelling.BlokkerenTotEnMet Then
                    Continue For
                End If

                ' Read loads the reservation into the context. An invoice without
                ' TotaalInclusiefBtw has no total to compare and is skipped.
                context.Read(exportFactuur.ID)
                If Not context.Reservering.TotaalInclusiefBtw.HasValue Then
                    Continue For
                End If

                Dim factuur As ExactOnline.Client.Models.Financial.ReceivablesList = Nothing
                ' Factuurnummer.Value must be set on each invoice returned above; otherwise this
                ' throws and ends the import.
                factuur = facturen2.FirstOrDefault(Function(fc) fc.InvoiceNumber = exportFactuur.Factuurnummer.Value)
                Dim NieuweBetalingBedrag As Decimal
                If factuur Is Nothing Then
                    NieuweBetalingBedrag = context.Reservering.TotaalInclusiefBtw.Value - BetaaldNietExact(exportFactuur)
                Else
                    ' CDec keeps the arithmetic in Decimal. When the amount still open in Exact
                    ' equals the total minus the local payments, the result is 0.
                    NieuweBetalingBedrag = (context.Reservering.TotaalInclusiefBtw.Value - BetaaldNietExact(exportFactuur) - CDec(factuur.Amount))

                End If

                Dim betalingIndex As Integer
                ' -1 means the reservation has no CASHBETALING payment yet.
                Dim betalingIndex2 As Integer = context.Reservering.FindBetalingIndexByJournaalpostID(CASHBETALING)

                ' There are four cases. No Exact payment and a non-zero amount adds one. An
                ' existing one with the same amount is left alone. An existing one with another
                ' amount, 0 included, is overwritten. No payment and an amount of 0 needs nothing.
                ' Each case that reaches the update below has a value to write.
                If betalingIndex2 = -1 AndAlso NieuweBetalingBedrag <> 0 Then
                    ' AddBetaling returns the index of the new, still empty payment, and
                    ' WijzigBetaling then fills it.
                    betalingIndex = context.AddBetaling()
                ElseIf betalingIndex2 >= 0 Then
                    betalingIndex = betalingIndex2
                    If NieuweBetalingBedrag = context.Reservering.Betaling(betalingIndex).Bedrag Then
                        Continue For
                    End If
                Else
                    Continue For
                End If
                If NieuweBetalingBedrag <> 0 OrElse (NieuweBetalingBedrag = 0 AndAlso betalingIndex2 >= 0) Then
                    ' The payment date is the moment of this import, not the date it was paid in
                    ' Exact. The CASHBETALING arguments mark the payment as the one derived from
                    ' Exact.
                    context.WijzigBetaling(betalingIndex, Date.Now, CASHBETALING, CASHBETALING, NieuweBetalingBedrag, "Betalingen uit Exact Online")
                    ' Set before Update, so saving this reservation skips the EindAfrekening
                    ' check.
                    context.SkipEindafrekeningCheck = True

                    Try
                        ' A failed save is reported with DeelsGelukt, which does not throw, so the
                        ' remaining invoices still run. The audit record below is written either
                        ' way.
                        context.Update(UpdateCheckAction.Ignore, False, False, True)
                    Catch ex As Exception
                        OnProgressChanged($"Fout bij importeren factuur {context.Reservering.Factuurnummer}, {ex.Message}", 20, "", New Sync.Status(ImportStatus.DeelsGelukt, "Factuur importeren mislukt"))
                    End Try
                    AuditBeheerController.AddAuditRecord(CrudActie.Update, BusinessType.Reserveringen, Nothing, Nothing, exportFactuur.ID,
                                                         "Betaling toegevoegd vanuit Exact Online", 0, Nothing)
                End If


            Next
        End Using
        ' A status of Nothing only reports progress and never stops the run.
        OnProgressChanged("Betalingen geimporteerd van Exact", 12, "", Nothing)
    End Sub


    ''' <summary>
    ''' Creates or updates one Exact account per customer, each in its own unit of work that is
    ''' committed after that customer. New Exact ids are also written into the klanten list, and
    ''' the customer list's Update notification flushes the cache KlantBeheerController.FetchByID
    ''' reads, so invoices exported later in the same run can use them. Empty or Nothing input
    ''' does nothing.
    ''' </summary>
    Public Sub SyncKlanten(klanten As List(Of Data.Models.Klant)) Implements IBoekhoudController.SyncKlanten
        'Voorlopig ExternalBookkeepingId gebruiken om te kijken of record nog exists
        If klanten Is Nothing OrElse klanten.Any = False Then
            Exit Sub
        End If
        ' One account query object serves all customers. Each customer gets its own unit of work,
        ' so a failure on one customer does not undo those already committed.
        Dim accountRepo = _client.For(Of ExactOnline.Client.Models.CRM.Account)()
        Dim directLoginAccounts As New List(Of ExactOnline.Client.Models.CRM.Account)()

        For Each klant In klanten
            Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                WriteRateLimitInfo(_client)
                ' Single throws when the customer ID no longer exists. That happens outside the
                ' Try below and ends the whole sync.
                Dim mvrKlant As Data.Models.Klant = unitOfWork.Klant.IncludeOptimizedByPath("Land1").Single(Function(k) k.ID = klant.ID)
                ' Contactpersoon becomes the account name when Bedrijfsnaam is empty, so an empty
                ' contact person is first filled with a fixed text.
                If String.IsNullOrWhiteSpace(mvrKlant.Contactpersoon) Then
                    mvrKlant.Contactpersoon = "* Niet ingevuld *"
                End If
                Try
                    ' Without an Exact id, a new account is inserted. Its ID is saved on the
                    ' tracked record and copied into klanten, so invoices exported later in the
                    ' run can use it.
                    If String.IsNullOrWhiteSpace(mvrKlant.ExternalBookkeepingId) Then
                        Dim kl As ExactOnline.Client.Models.CRM.Account = New ExactOnline.Client.Models.CRM.Account With {
                            .Name = If(String.IsNullOrWhiteSpace(mvrKlant.Bedrijfsnaam), mvrKlant.Contactpersoon, mvrKlant.Bedrijfsnaam),
                            .AddressLine1 = mvrKlant.Adres,
                            .AddressLine2 = mvrKlant.Adres2,
                            .Postcode = mvrKlant.Postcode,
                            .City = mvrKlant.Woonplaats,
                            .CountryName = mvrKlant.Land1.Landnaam,
                            .Country = mvrKlant.Land1.LandcodeTweeLetterig,
                            .SearchCode = mvrKlant.Code,
                            .Email = mvrKlant.Email,
                            .Fax = mvrKlant.Fax,
                            .Phone = mvrKlant.TelefoonThuis,
                            .VATNumber = mvrKlant.Btwnr,
                            .IsMailing = CByte(If(mvrKlant.Mailen, 1, 0)),
                            .Type = "A",
                            .Status = "C"
                        }
                        If accountRepo.Insert(kl) Then
                            mvrKlant.ExternalBookkeepingId = kl.ID.ToString()
                            unitOfWork.Klant.Update(mvrKlant)
                            klanten.Find(Function(k) k.ID = mvrKlant.ID).ExternalBookkeepingId = kl.ID.ToString()
                        End If
                        WriteRateLimitInfo(_client)
                    Else
                        Try

                            ' New Guid throws a FormatException for an id that is not a GUID. That
                            ' message does not match the not-found test below, so it is rethrown
                            ' and reported as a failure.
                            Dim account As ExactOnline.Client.Models.CRM.Account = accountRepo.GetEntity(New Guid(mvrKlant.ExternalBookkeepingId))
                            WriteRateLimitInfo(_client)

                            With account
                                account.Name = If(String.IsNullOrWhiteSpace(mvrKlant.Bedrijfsnaam), mvrKlant.Contactpersoon, mvrKlant.Bedrijfsnaam)
                                .AddressLine1 = mvrKlant.Adres
                                .AddressLine2 = mvrKlant.Adres2
                                .Postcode = mvrKlant.Postcode
                                .City = mvrKlant.Woonplaats
                                .SearchCode = mvrKlant.Code
                                .CountryName = mvrKlant.Land1.Landnaam
                                .Country = mvrKlant.Land1.LandcodeTweeLetterig
                                .Email = mvrKlant.Email
                                .Fax = mvrKlant.Fax
                                .Phone = mvrKlant.TelefoonThuis
                                .VATNumber = mvrKlant.Btwnr
                                .IsMailing = CByte(mvrKlant.Mailen)
                                .Type = "A"
                                .Status = "C"
                            End With
                            ' The existing id is copied into klanten as well, so callers see an id
                            ' whether the account was created or updated.
                            klanten.Find(Function(k) k.ID = mvrKlant.ID).ExternalBookkeepingId = mvrKlant.ExternalBookkeepingId
                            accountRepo.Update(account)
                            WriteRateLimitInfo(_client)
                        Catch ex As Exception
                            ' An account deleted in Exact is recognised only by the message text:
                            ' either a 404 code or this resource message. The customer is then
                            ' recreated, and the stored id is replaced by the new one.
                            If ex.Message.Contains("404") OrElse ex.Message.Contains("Resource not found for the segment 'Accounts'.") Then
                                Dim kl As ExactOnline.Client.Models.CRM.Account = New ExactOnline.Client.Models.CRM.Account With {
                                    .Name = If(String.IsNullOrWhiteSpace(mvrKlant.Bedrijfsnaam), mvrKlant.Contactpersoon, mvrKlant.Bedrijfsnaam),
                                    .AddressLine1 = mvrKlant.Adres,
                                    .AddressLine2 = mvrKlant.Adres2,
                                    .Postcode = mvrKlant.Postcode,
                                    .City = mvrKlant.Woonplaats,
                                    .CountryName = mvrKlant.Land1.Landnaam,
                                    .Country = mvrKlant.Land1.LandcodeTweeLetterig,
                                    .SearchCode = mvrKlant.Code,
                                    .Email = mvrKlant.Email,
                                    .Fax = mvrKlant.Fax,
                                    .Phone = mvrKlant.TelefoonThuis,
                                    .VATNumber = mvrKlant.Btwnr,
                                    .IsMailing = CByte(If(mvrKlant.Mailen, 1, 0)),
                                    .Type = "A",
                                    .Status = "C"
                                }
                                If accountRepo.Insert(kl) Then
                                    mvrKlant.ExternalBookkeepingId = kl.ID.ToString()
                                    unitOfWork.Klant.Update(mvrKlant)
                                    klanten.Find(Function(k) k.ID = mvrKlant.ID).ExternalBookkeepingId = kl.ID.ToString()
                                End If
                                WriteRateLimitInfo(_client)
                            Else
                                Throw
                            End If
                        End Try
                    End If
                Catch ex As Exception
                    ' Mislukt makes OnProgressChanged throw unless the message contains "(503)". A
                    ' failed customer therefore normally ends the sync here, and its unit of work
                    ' is disposed without Commit. A 503 failure lets the loop go on and commit.
                    OnProgressChanged($"Fout bij exporteren klant {klant.Code}: ", 25, ex.Message, New Sync.Status(ImportStatus.Mislukt, ex.Message))
                End Try
                unitOfWork.Commit()
                WriteRateLimitInfo(_client)
            End Using


        Next
        KlantLijstController.InstanceGet().Notify(KlantLijstController.InstanceGet().GetObservableObject(), New ViewUpdateArgs(False, CrudActie.Update, "SyncKlanten()", ""))

    End Sub

    ''' <summary>
    ''' These three hooks are empty. Nothing in this class groups Exact calls into a transaction.
    ''' </summary>
    Public Sub TransactionBegin() Implements IBoekhoudController.TransactionBegin

    End Sub

    Public Sub TransactionCommit() Implements IBoekhoudController.TransactionCommit

    End Sub

    Public Sub TransactionRollBack() Implements IBoekhoudController.TransactionRollBack


    End Sub

    ''' <summary>
    ''' Reports that importing customers from Exact is not supported. Instead it returns the local
    ''' customers the given invoices are billed to: FactuurKlantID when set, otherwise KlantID, with
    ''' duplicates removed. Two invoices for Klant 5 and one with FactuurKlantID 8 give the IDs 5
    ''' and 8.
    ''' </summary>
    Public Function ImportKlanten(laatsteExport As Date, facturen As List(Of Data.Models.Reservering)) As List(Of Data.Models.Klant) Implements IBoekhoudController.ImportKlanten
        OnProgressChanged("Klanten importeren", 25, "", New Sync.Status(ImportStatus.Gelukt, "Klanten importeren van Exact naar Garrofen wordt niet ondersteund in Exact"))

        Dim klantIDs As New List(Of Integer)
        Dim instelling As Data.Models.Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()

        klantIDs = facturen.Select(Function(r) r.FactuurKlantID.GetValueOrDefault(r.KlantID)).Distinct.ToList

        Dim klanten As List(Of Data.Models.Klant)
        Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
            klanten = unitOfWork.Klant.FindAll.Where(Function(a) klantIDs.Contains(a.ID)).ToList
        End Using
        Return klanten
    End Function


    ''' <summary>
    ''' Exports each invoice that has a Factuurnummer, choosing a method by status and by whether it
    ''' already has an Exact id, then stores the resulting Exact id locally. Each invoice must carry
    ''' a Sync.Status in CustomTag, because results are read and written there. Returns False when
    ''' an invoice failed. A Mislukt result also makes OnProgressChanged throw unless its reason
    ''' contains "(503)", so such a call usually ends with that exception.
    ''' </summary>
    Public Function SyncFacturen(laatsteExport As Date, facturen As List(Of Data.Models.Reservering), currentExport As Date) As Boolean Implements IBoekhoudController.SyncFacturen
        Dim success As Boolean = True
        Dim instelling As Data.Models.Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()


        Dim klantIDs As List(Of Integer)
        ' Holds the invoices' own IDs, which select the payments belonging to these invoices.
        klantIDs = facturen.Select(Function(f) f.ID).ToList

        Dim betalingen As List(Of Data.Models.Betaling) = ReserveringLijstController.BetalingenVoorToevoegingFactuur(laatsteExport, InstellingenBeheerController.InstanceGet().GetObservableObject.BlokkerenTotEnMet.GetValueOrDefault, klantIDs)


        OnProgressChanged("Facturen exporteren naar Exact", 75, "", Nothing)

        Using Unitofwork As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Try
                Dim count As Integer = 0
                For Each f In facturen
                    Dim exportFactuur = f
                    WriteRateLimitInfo(_client)

                    count += 1
                    Dim betalingenvanfactuur As List(Of Data.Models.Betaling)

                    If exportFactuur.Factuurnummer.HasValue Then
                        ' The payments of this invoice. FactuurOpslaan and FactuurWijzigen book
                        ' the ones whose method has a cross-posting account as negative lines.
                        betalingenvanfactuur = (From b As Data.Models.Betaling In betalingen Where b.BetalingVanReservering = exportFactuur.ID).ToList()
                        If String.IsNullOrWhiteSpace(exportFactuur.ExternalBookkeepingId) Then
                            ' EindAfrekening and Verzamelfactuur entries take no payment lines.
                            ' Any payments mark the invoice Mislukt with a reason, and the method
                            ' is still called, which may replace that status with its own.
                            If exportFactuur.Status = ReserveringStatus.EindAfrekening Then
                                If betalingenvanfactuur.Count > 0 Then
                                    DirectCast(exportFactuur.CustomTag, Sync.Status).ImportStatus = ImportStatus.Mislukt
                                    DirectCast(exportFactuur.CustomTag, Sync.Status).Reden = String.Format("Kan geen betaalwijzen met alleen kruisposten toepassen op een eindafrekening")
                                End If
                                exportFactuur = EindafrekeningOpslaan(exportFactuur)
                            ElseIf exportFactuur.Status = ReserveringStatus.Verzamelfactuur Then
                                If betalingenvanfactuur.Count > 0 Then
                                    DirectCast(exportFactuur.CustomTag, Sync.Status).ImportStatus = ImportStatus.Mislukt
                                    DirectCast(exportFactuur.CustomTag, Sync.Status).Reden = String.Format("Kan geen betaalwijzen met alleen kruisposten toepassen op een eindafrekening")
                                End If
                                exportFactuur = VerzamelFactuurOpslaan(exportFactuur)
                            Else
                                exportFactuur = FactuurOpslaan(exportFactuur, betalingenvanfactuur)
                            End If
                        Else

                            ' An invoice already in Exact is changed only when
                            ' BoekhoudKoppelingType is OokFacturenWijzigen. An EindAfrekening is
                            ' then only emptied, and only when its total is 0; otherwise it stays
                            ' as booked.
                            If exportFactuur.Status = ReserveringStatus.EindAfrekening Then
                                If betalingenvanfactuur.Count > 0 Then
                                    DirectCast(exportFactuur.CustomTag, Sync.Status).ImportStatus = ImportStatus.Mislukt
                                    DirectCast(exportFactuur.CustomTag, Sync.Status).Reden = String.Format("Kan geen betaalwijzen met alleen kruisposten toepassen op een eindafrekening")
                                End If
                                If instelling.BoekhoudKoppelingType = InstellingenBeheerController.KoppelingSoort.OokFacturenWijzigen Then
                                    If exportFactuur.TotaalInclusiefBtw = 0 Then
                                        exportFactuur = EindafrekeningOpNulStellen(exportFactuur)
                                    Else
                                        Continue For
                                    End If
                                Else
                                    Continue For
                                End If
                            ElseIf exportFactuur.Status = ReserveringStatus.Verzamelfactuur Then
                                If betalingenvanfactuur.Count > 0 Then
                                    DirectCast(exportFactuur.CustomTag, Sync.Status).ImportStatus = ImportStatus.Mislukt
                                    DirectCast(exportFactuur.CustomTag, Sync.Status).Reden = String.Format("Kan geen betaalwijzen met alleen kruisposten toepassen op een eindafrekening")
                                End If
                                If instelling.BoekhoudKoppelingType = InstellingenBeheerController.KoppelingSoort.OokFacturenWijzigen Then

                                    exportFactuur = VerzamelFactuurWijzigen(exportFactuur)
                                Else
                                    Continue For
                                End If
                            Else
                                If instelling.BoekhoudKoppelingType = InstellingenBeheerController.KoppelingSoort.OokFacturenWijzigen Then
                                    exportFactuur = FactuurWijzigen(exportFactuur, betalingenvanfactuur)
                                Else
                                    Continue For
                                End If
                            End If
                        End If
                        ' success never returns to True. After the first failure, no later invoice
                        ' in this run gets its Exact id saved locally.
                        If DirectCast(exportFactuur.CustomTag, Sync.Status).ImportStatus = ImportStatus.Mislukt Then
                            success = False
                        End If

                        Try
                            If success Then
                                ' Only JournaalpostId, ExternalBookkeepingId and
                                ' LastExportBookkeeping are copied onto a freshly read record. It
                                ' is committed per invoice, so earlier invoices stay saved if a
                                ' later one fails.
                                Dim mvrReserv As Data.Models.Reservering = Unitofwork.Reservering.FindById(exportFactuur.ID)
                                mvrReserv.JournaalpostId = -1
                                mvrReserv.ExternalBookkeepingId = exportFactuur.ExternalBookkeepingId
                                mvrReserv.LastExportBookkeeping = currentExport
                                Unitofwork.Reservering.UpdateWithoutDateTime(mvrReserv)
                                Unitofwork.CommitWithoutDateTime()
                            End If
                        Catch ex As Exception
                            success = False
                            DirectCast(exportFactuur.CustomTag, Sync.Status).ImportStatus = ImportStatus.Mislukt
                            DirectCast(exportFactuur.CustomTag, Sync.Status).Reden = String.Format("Opslaan factuur in Garrofen niet gelukt: {0}", ex.Message)
                        End Try

                        ' Invoices fill the last quarter of the progress bar, from 75 to 100. With
                        ' 10 invoices, the 4th gives 4 / 10 * 100 / 4 = 10, so 85. A reason is
                        ' shown only when CustomTag has one.
                        OnProgressChanged("Factuur exporteren naar Exact", Math.Min(CInt(count / facturen.Count * 100 / 4) + 75, 100), If(String.IsNullOrWhiteSpace(DirectCast(exportFactuur.CustomTag, Sync.Status).Reden), "", String.Format("Fout bij het verwerken van factuur {0}: {1}", exportFactuur.Factuurnummer.ToString(), DirectCast(exportFactuur.CustomTag, Sync.Status).Reden)), DirectCast(exportFactuur.CustomTag, Sync.Status))

                    End If
                Next
                OnProgressChanged("Facturen geexporteerd naar Exact", 100, "", Nothing)
                WriteRateLimitInfo(_client)
                Return success
            Catch ex As Exception
                ' Exceptions are rethrown unchanged to the caller, including the one
                ' OnProgressChanged throws for a failed invoice.
                Throw
            End Try

        End Using
    End Function

    ''' <summary>
    ''' Creates a sales entry for an invoice. It uses the sales journal (the first part of
    ''' BoekhoudDagboekVerkoop), is dated and placed in a period by Factuurdatum, is numbered with
    ''' Factuurnummer and is totalled at TotaalInclusiefBtw (0 when empty). The outcome goes into
    ''' CustomTag: Gelukt with the new EntryID, DeelsGelukt when no line could be built, or Mislukt
    ''' with the exception text.
    ''' </summary>
    Private Function FactuurOpslaan(mvrFactuur As Data.Models.Reservering, betalingen As List(Of Data.Models.Betaling)) As Data.Models.Reservering
        Dim salesEntryRest = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntry)()
        WriteRateLimitInfo(_client)
        Dim instelling As Data.Models.Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject
        Try

            Dim salesEntry As New ExactOnline.Client.Models.SalesEntry.SalesEntry()
            salesEntry.Journal = instelling.BoekhoudDagboekVerkoop.Split(";").First
            salesEntry.EntryDate = mvrFactuur.Factuurdatum.Value
            salesEntry.ReportingYear = mvrFactuur.Factuurdatum.Value.Year
            salesEntry.ReportingPeriod = mvrFactuur.Factuurdatum.Value.Month
            salesEntry.Type = 20
            salesEntry.Status = 20
            salesEntry.InvoiceNumber = mvrFactuur.Factuurnummer
            salesEntry.PaymentReference = mvrFactuur.Factuurnummer.ToString()
            salesEntry.EntryNumber = mvrFactuur.Factuurnummer
            If mvrFactuur.FactuurNaar Then
                ' The Exact id comes from the customer record, so SyncKlanten must have run first.
                ' An empty id makes New Guid throw, and the invoice ends as Mislukt.
                Dim mvrKlant As Data.Models.Klant = KlantBeheerController.FetchByID(mvrFactuur.FactuurKlantID.Value)
                salesEntry.Customer = New Guid(mvrKlant.ExternalBookkeepingId)
            Else
                Dim mvrKlant As Data.Models.Klant = KlantBeheerController.FetchByID(mvrFactuur.KlantID)
                salesEntry.Customer = New Guid(mvrKlant.ExternalBookkeepingId)
            End If
            Dim regels As List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)
            regels = New List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)
            salesEntry.SalesEntryLines = regels
            ' Header amounts are the inclusive total; the lines below carry their own amounts.
            salesEntry.AmountDC = mvrFactuur.TotaalInclusiefBtw.GetValueOrDefault
            salesEntry.AmountFC = mvrFactuur.TotaalInclusiefBtw.GetValueOrDefault
            salesEntry.Description = mvrFactuur.ToCaption()
            salesEntry.PaymentCondition = "1"

            ' Reservation lines come first, then payments, in one list of Object, and each is sent
            ' by type to the matching RegelAanpassen overload. The return value is not used here.
            ' A line RegelAanpassen rejects has no GLAccount and is left out by the check below.
            Dim records As New List(Of Object)

            records.AddRange(mvrFactuur.ReserveringRegel)
            records.AddRange(betalingen)

            For Each r As Object In records
                Dim line As New ExactOnline.Client.Models.SalesEntry.SalesEntryLine()
                If TypeOf r Is Data.Models.Betaling Then
                    RegelAanpassen(DirectCast(r, Data.Models.Betaling), mvrFactuur, line)
                Else
                    ' Commissie, ToeTeSlaan, Keuze, zero-priced lines and package lines with sub
                    ' lines are skipped before any line is built.
                    If SkipLine(DirectCast(r, Data.Models.ReserveringRegel)) Then
                        Continue For
                    End If
                    RegelAanpassen(DirectCast(r, Data.Models.ReserveringRegel), mvrFactuur, line)
                End If
                If line.GLAccount.HasValue Then
                    regels.Add(line)
                End If
            Next
            ' With no lines, Exact is not called and the invoice is reported as skipped. An Insert
            ' that returns False ends in the same branch. JournaalpostId -1 is set in both
            ' branches.
            If salesEntry.SalesEntryLines.Count > 0 AndAlso salesEntryRest.Insert(salesEntry) Then
                WriteRateLimitInfo(_client)
                mvrFactuur.JournaalpostId = -1
                mvrFactuur.ExternalBookkeepingId = salesEntry.EntryID.ToString
                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
            Else
                mvrFactuur.JournaalpostId = -1
                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.DeelsGelukt, "Overgeslagen omdat deze geen regels bevat")
            End If

        Catch ex As Exception
            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, ex.Message)
        End Try

        Return mvrFactuur
    End Function

    ''' <summary>
    ''' Books a payment as a negative line on the payment method's cross-posting ledger, with no
    ''' VAT: a payment of 150 gives AmountDC -150 and a VAT base of -150. Returns Nothing once the
    ''' line is filled. A method without a cross-posting account leaves the line empty and returns
    ''' the invoice, which FactuurWijzigen treats like an error result and returns at once.
    ''' </summary>
    Private Function RegelAanpassen(mvrRegel As Data.Models.Betaling, mvrFactuur As Data.Models.Reservering,
                                    transactionline As ExactOnline.Client.Models.SalesEntry.SalesEntryLine) As Data.Models.Reservering

        Dim mvrBetaalwijze = BetaalwijzeLijstController.InstanceGet.GetById(mvrRegel.Via)
        If mvrBetaalwijze.KruispostRekening Is Nothing Then
            Return mvrFactuur
        End If
        transactionline.AmountDC = mvrRegel.Bedrag * -1
        transactionline.AmountFC = (mvrRegel.Bedrag * -1)
        transactionline.Description = mvrRegel.Referentie
        transactionline.VATCode = "0"
        transactionline.VATAmountDC = 0R
        transactionline.VATAmountFC = 0R
        transactionline.VATBaseAmountDC = (mvrRegel.Bedrag * -1)
        transactionline.VATBaseAmountFC = (mvrRegel.Bedrag * -1)
        transactionline.VATPercentage = 0R
        With transactionline
            .GLAccount = GetGrootboekID(mvrBetaalwijze.KruispostRekening.Value)
            ' GLAccountCode is the plain ledger number, while GLAccount is its Exact ID from the
            ' cache; an unknown number throws.
            .GLAccountCode = mvrBetaalwijze.KruispostRekening.Value.ToString()
        End With
        Return Nothing


    End Function

    ''' <summary>
    ''' Fills a sales entry line for a reservation line. Returns Nothing when the line is filled or
    ''' needs no booking. When a ledger account is missing, it returns the invoice with a Mislukt
    ''' reason in CustomTag, and the line has no GLAccount. Lines for an owned accommodation, or for
    ''' extra costs marked OmzetVoorEigenaar, are booked gross without VAT; all other lines are
    ''' split into a net amount and VAT.
    ''' </summary>
    Private Function RegelAanpassen(mvrRegel As Data.Models.ReserveringRegel, mvrFactuur As Data.Models.Reservering, transactionline As ExactOnline.Client.Models.SalesEntry.SalesEntryLine) As Data.Models.Reservering
        Dim grootboekrekening As Integer

        ' A line with VAT needs the VAT rate's ledger number, because that number becomes the
        ' line's VATCode below.
        If mvrRegel.BtwPercentage.PercentageHuidig > 0 AndAlso mvrRegel.BtwPercentage.Grootboekrekening Is Nothing Then
            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, String.Format("De grootboekrekening van btw tarief '{0}' is niet ingevuld.", mvrRegel.BtwPercentage.Omschrijving))
            Return mvrFactuur
        End If

        Dim instelling As Data.Models.Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject
        If mvrRegel.Accommodatie IsNot Nothing Then
            If mvrRegel.Accommodatie1.Grootboekrekening Is Nothing Then
                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, String.Format("De grootboekrekening van accommodatie '{0}' is niet ingevuld.", mvrRegel.Accommodatie1.Naam))
                Return mvrFactuur
            Else
                grootboekrekening = mvrRegel.Accommodatie1.Grootboekrekening.Value
            End If
            ' An accommodation without Eigenaar falls through to the net-plus-VAT booking below.
            ' With an owner, the full inclusive price is booked on the accommodation's ledger with
            ' zero VAT.
            If mvrRegel.Accommodatie1.Eigenaar Is Nothing Then
            Else
                transactionline.AmountDC = mvrRegel.PrijsInclusief
                transactionline.AmountFC = mvrRegel.PrijsInclusief
                transactionline.Description = mvrRegel.Omschrijving
                transactionline.VATCode = "0"
                transactionline.VATAmountDC = 0R
                transactionline.VATAmountFC = 0R
                transactionline.VATBaseAmountDC = mvrRegel.PrijsInclusief
                transactionline.VATBaseAmountFC = mvrRegel.PrijsInclusief
                transactionline.VATPercentage = 0R
                transactionline.GLAccount = GetGrootboekID(grootboekrekening)
                transactionline.GLAccountCode = grootboekrekening.ToString()
                Return Nothing
            End If

        ElseIf mvrRegel.Extrakosten IsNot Nothing Then
            ' Nothing counts as 0, so a missing ledger number and a zero one are both rejected.
            If mvrRegel.ExtraKosten1.Grootboekrekening.GetValueOrDefault() = 0 Then
                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, String.Format("De grootboekrekening van de extra kosten met code '{0}' is niet ingevuld.", mvrRegel.ExtraKosten1.Code))
                Return mvrFactuur
            Else
                grootboekrekening = mvrRegel.ExtraKosten1.Grootboekrekening.Value
            End If
            ' Extra costs not marked OmzetVoorEigenaar fall through to the net-plus-VAT booking
            ' below.
            If mvrRegel.ExtraKosten1.OmzetVoorEigenaar = False Then

            Else
                transactionline.AmountDC = mvrRegel.PrijsInclusief
                transactionline.AmountFC = mvrRegel.PrijsInclusief
                transactionline.Description = mvrRegel.Omschrijving
                transactionline.VATCode = "0"
                transactionline.VATAmountDC = 0R
                transactionline.VATAmountFC = 0R
                transactionline.VATBaseAmountDC = mvrRegel.PrijsInclusief
                transactionline.VATBaseAmountFC = mvrRegel.PrijsInclusief
                transactionline.VATPercentage = 0R
                transactionline.GLAccount = GetGrootboekID(grootboekrekening)
                transactionline.GLAccountCode = grootboekrekening.ToString()
                Return Nothing
            End If

        ElseIf mvrRegel.PrijsInclusief <> 0 Then
            ' A line with neither accommodation nor extra costs has no ledger. A non-zero price is
            ' an error; a zero price leaves an empty line that callers drop.
            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, String.Format("Geen grootboekrekening op regel '{0}' van factuur {1}", mvrRegel.Omschrijving, mvrFactuur.Factuurnummer))
            Return mvrFactuur
        Else
            Return Nothing
        End If

        ' Net-plus-VAT booking. PrijsInclusief 121, PrijsExclusief 100 and Btw 21 give AmountDC
        ' 100, a VAT base of 100, VATAmountDC 21, VATPercentage 0.21, and the rate's ledger number
        ' as VATCode. When the inclusive and exclusive prices are equal, VATCode stays "0" and the
        ' percentage stays 0.
        With transactionline
            .AmountDC = mvrRegel.PrijsExclusief
            .AmountFC = mvrRegel.PrijsExclusief
            .Description = mvrRegel.Omschrijving
            .GLAccount = GetGrootboekID(grootboekrekening)
            .GLAccountCode = grootboekrekening.ToString()
            .VATCode = "0"
            .VATAmountDC = 0R
            .VATAmountFC = 0R
            .VATBaseAmountDC = mvrRegel.PrijsExclusief
            .VATBaseAmountFC = mvrRegel.PrijsExclusief
            .VATPercentage = If(mvrRegel.PrijsInclusief - mvrRegel.PrijsExclusief = 0, 0, mvrRegel.Btw / 100)

            If mvrRegel.PrijsInclusief - mvrRegel.PrijsExclusief <> 0 Then
                .VATAmountDC = mvrRegel.PrijsInclusief - mvrRegel.PrijsExclusief
                .VATAmountFC = mvrRegel.PrijsInclusief - mvrRegel.PrijsExclusief
                .VATBaseAmountFC = mvrRegel.PrijsExclusief
                .VATPercentage = mvrRegel.Btw / 100
                .VATCode = mvrRegel.BtwPercentage.Grootboekrekening.ToString
            End If
        End With
        Return Nothing
    End Function

    ''' <summary>
    ''' Creates one sales entry for a Verzamelfactuur from the lines of all its Deelfacturen,
    ''' skipping lines that SkipLine rejects. The customer follows FactuurNaar as in FactuurOpslaan.
    ''' It returns early with DeelsGelukt when there are no Deelfacturen. At the first line
    ''' RegelAanpassen rejects, it returns what RegelAanpassen returned, before anything is sent. A
    ''' NotFoundException is reported as an entry that was already deleted.
    ''' </summary>
    Private Function VerzamelFactuurOpslaan(factuur As Data.Models.Reservering) As Data.Models.Reservering

        Dim salesEntryRest = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntry)()
        Dim instelling As Data.Models.Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject
        Dim mvrFactuur As Data.Models.Reservering = factuur
        Try

            Dim salesEntry As New ExactOnline.Client.Models.SalesEntry.SalesEntry()

            salesEntry.Journal = instelling.BoekhoudDagboekVerkoop.Split(";").First
            salesEntry.EntryDate = mvrFactuur.Factuurdatum.Value
            salesEntry.Type = 20
            salesEntry.Status = 20
            salesEntry.InvoiceNumber = mvrFactuur.Factuurnummer
            salesEntry.PaymentReference = mvrFactuur.Factuurnummer.ToString()
            salesEntry.EntryNumber = mvrFactuur.Factuurnummer
            If mvrFactuur.FactuurNaar Then
                Dim mvrKlant As Data.Models.Klant = KlantBeheerController.FetchByID(mvrFactuur.FactuurKlantID.Value)
                salesEntry.Customer = New Guid(mvrKlant.ExternalBookkeepingId)
            Else
                Dim mvrKlant As Data.Models.Klant = KlantBeheerController.FetchByID(mvrFactuur.KlantID)
                salesEntry.Customer = New Guid(mvrKlant.ExternalBookkeepingId)
            End If
            Dim regels As List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)
            regels = New List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)
            salesEntry.SalesEntryLines = regels
            salesEntry.AmountDC = mvrFactuur.TotaalInclusiefBtw.GetValueOrDefault
            salesEntry.AmountFC = mvrFactuur.TotaalInclusiefBtw.GetValueOrDefault
            salesEntry.Description = mvrFactuur.ToCaption()

            Dim regel As Data.Models.ReserveringRegel
            ' The Deelfacturen of this invoice supply all lines. The Verzamelfactuur's own lines
            ' are not used.
            Dim deelfacturen As List(Of Data.Models.Reservering) = ReserveringLijstController.Deelfacturen(factuur.ID)
            If deelfacturen.Count = 0 Then
                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.DeelsGelukt, "Overgeslagen omdat deze factuur geen regels bevat.")
                Return mvrFactuur
            End If
            For Each reservering In deelfacturen
                For i As Integer = 0 To reservering.ReserveringRegel.Count - 1
                    regel = reservering.ReserveringRegel(i)
                    If SkipLine(regel) Then
                        Continue For
                    Else
                        Dim line As New ExactOnline.Client.Models.SalesEntry.SalesEntryLine()
                        Dim fout As Data.Models.Reservering
                        fout = RegelAanpassen(regel, mvrFactuur, line)
                        ' The line is added before the error check, but a rejected line has no
                        ' GLAccount and so is never added. On error the method returns before
                        ' Insert, so Exact receives nothing.
                        If line.GLAccount.HasValue Then
                            regels.Add(line)
                        End If
                        If fout IsNot Nothing Then
                            Return fout
                        End If
                    End If
                Next
            Next
            ' CustomTag becomes Gelukt only when Insert returns True. Otherwise it keeps the value
            ' it had when passed in.
            If salesEntryRest.Insert(salesEntry) Then
                mvrFactuur.ExternalBookkeepingId = salesEntry.EntryID.ToString

                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
            End If
            WriteRateLimitInfo(_client)
        Catch ex As NotFoundException
            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.DeelsGelukt, "verzamelfactuur reeds verwijderd.")
        Catch ex As Exception
            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, ex.Message)
        End Try

        Return mvrFactuur
    End Function

    ''' <summary>
    ''' Looks a ledger number up in the cache by comparing its decimal string with Code, so 8000
    ''' matches the code "8000". An unknown number throws, and the callers' Try blocks turn that
    ''' into a failure status or an export error.
    ''' </summary>
    Private Function GetGrootboekID(grootboek As Integer) As Guid
        Dim g = _grootboeken.FirstOrDefault(Function(gr) gr.Code = grootboek.ToString())
        If g Is Nothing Then
            Throw New Exception(String.Format("Grootboekrekening {0} bestaat niet in Exact", grootboek))
        End If

        Return g.ID
    End Function

    ''' <summary>
    ''' Books an EindAfrekening as one sales entry. It reads the settlement and walks each
    ''' reservation in it together with that reservation's history. It adds negative gross lines for
    ''' accommodation this Klant owns and for extra costs marked OmzetVoorEigenaar. Then it adds a
    ''' Provisie line with VAT, plus negative lines for Voorschot and VerrekeningVorigVoorschot when
    ''' they are non-zero. A missing ledger or VAT setting returns Mislukt before anything is sent.
    ''' </summary>
    Private Function EindafrekeningOpslaan(eindAfrekening As Data.Models.Reservering) As Data.Models.Reservering
        Dim mvrEindAfrekening As Data.Models.Reservering = eindAfrekening
        Dim salesEntryRest = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntry)()
        Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject
        Try
            Dim mvrKlant As Data.Models.Klant
            Dim salesEntry As New ExactOnline.Client.Models.SalesEntry.SalesEntry()
            salesEntry.Journal = instelling.BoekhoudDagboekVerkoop.Split(";").First
            salesEntry.EntryDate = mvrEindAfrekening.Factuurdatum.Value
            salesEntry.Type = 20
            salesEntry.Status = 20
            salesEntry.InvoiceNumber = mvrEindAfrekening.Factuurnummer
            salesEntry.PaymentReference = mvrEindAfrekening.Factuurnummer.ToString()
            salesEntry.EntryNumber = mvrEindAfrekening.Factuurnummer
            ' FactuurNaar is not consulted here, so the entry always goes to the Klant's Exact
            ' account.
            mvrKlant = KlantBeheerController.FetchByID(mvrEindAfrekening.KlantID)
            salesEntry.Customer = New Guid(mvrKlant.ExternalBookkeepingId)

            Dim regels As List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)
            regels = New List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)
            salesEntry.SalesEntryLines = regels
            salesEntry.AmountDC = mvrEindAfrekening.TotaalInclusiefBtw.GetValueOrDefault
            salesEntry.AmountFC = mvrEindAfrekening.TotaalInclusiefBtw.GetValueOrDefault
            salesEntry.Description = mvrEindAfrekening.ToCaption()

            Dim regel As Data.Models.ReserveringRegel
            ' IDs of reservations already walked. A reservation that appears in several history
            ' lists, or both in a history list and as a main reservation, is booked once.
            Dim verwerkteReserveringen As New List(Of Integer)
            Dim afrekening As EindAfrekening
            afrekening = EindafrekeningController.ReadEindAfrekening(eindAfrekening.ID)

            ' Each settlement row gives a main reservation. Its history list is fetched and the
            ' main reservation is appended to it, so both are walked together.
            For Each reserveringIDEindafrekering As EindAfrekeningRegel In afrekening.Reserveringen
                Dim hoofdReservering As Data.Models.Reservering = ReserveringLijstController.FetchByID(reserveringIDEindafrekering.Id)
                Dim historieReserveringen As List(Of Data.Models.Reservering) = ReserveringLijstController.GetHistorieLijstReserveringen(reserveringIDEindafrekering.Id)
                historieReserveringen.Add(hoofdReservering)


                For Each reservering In historieReserveringen
                    If verwerkteReserveringen.Contains(reservering.ID) Then
                        Continue For
                    End If
                    verwerkteReserveringen.Add(reservering.ID)
                    For i As Integer = 0 To reservering.ReserveringRegel.Count - 1
                        regel = reservering.ReserveringRegel(i)
                        ' Accommodation lines count only when the settlement's Klant is the
                        ' accommodation's Eigenaar. Their inclusive price is booked negated
                        ' without VAT, so 1000 becomes -1000, and the loop moves to the next line.
                        If regel.Accommodatie IsNot Nothing AndAlso regel.Accommodatie1.Eigenaar = eindAfrekening.KlantID Then
                            If regel.Accommodatie1.Grootboekrekening Is Nothing Then
                                mvrEindAfrekening.CustomTag = New Sync.Status(ImportStatus.Mislukt, String.Format("De grootboekrekening van accommodatie '{0}' is niet ingevuld.", regel.Accommodatie1.Naam))
                                Return mvrEindAfrekening
                            End If
                            With regels.AddNew()
                                .AmountDC = -regel.PrijsInclusief
                                .AmountFC = (regel.PrijsInclusief) * -1
                                .Description = regel.Omschrijving
                                .VATCode = "0"
                                .VATAmountDC = 0
                                .VATAmountFC = 0
                                .VATBaseAmountDC = -regel.PrijsInclusief
                                .VATBaseAmountFC = -regel.PrijsInclusief
                                .VATPercentage = 0
                                .GLAccount = GetGrootboekID(regel.Accommodatie1.Grootboekrekening.Value)
                                .GLAccountCode = regel.Accommodatie1.Grootboekrekening.Value.ToString
                            End With
                            Continue For
                        End If
                        'Kan niet verwijderd worden, is alleen te zien als de factuur nog niet naar exact is verstuurd: dan wordt het ook niet getoond op de eindafrekening maar staat deze wel gewoon in excel omdat er van alle reserveringen ook teruggerekend wordt (is ook zo bij accommodaties)
                        If regel.Extrakosten IsNot Nothing AndAlso regel.ExtraKosten1.OmzetVoorEigenaar Then
                            ' Extra costs marked OmzetVoorEigenaar are booked negated in the same
                            ' way, without checking an owner. A missing ledger number stops the
                            ' settlement with Mislukt.
                            If regel.ExtraKosten1.Grootboekrekening Is Nothing Then
                                mvrEindAfrekening.CustomTag = New Sync.Status(ImportStatus.Mislukt, String.Format("De grootboekrekening van de extra kosten met code '{0}' is niet ingevuld.", regel.ExtraKosten1.Code))
                                Return mvrEindAfrekening
                            End If
                            With regels.AddNew()
                                .AmountDC = -regel.PrijsInclusief
                                .AmountFC = (regel.PrijsInclusief) * -1
                                .Description = regel.Omschrijving
                                .VATCode = "0"
                                .VATAmountDC = 0
                                .VATAmountFC = 0
                                .VATBaseAmountDC = -regel.PrijsInclusief
                                .VATBaseAmountFC = -regel.PrijsInclusief
                                .VATPercentage = 0
                                .GLAccount = GetGrootboekID(regel.ExtraKosten1.Grootboekrekening.Value)
                                .GLAccountCode = regel.ExtraKosten1.Grootboekrekening.Value.ToString
                            End With
                        End If
                    Next
                Next
            Next
            If InstellingenBeheerController.InstanceGet().GetObservableObject.GrootboekrekeningEindafrekening Is Nothing Then
                mvrEindAfrekening.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Grootboekrekening eindafrekening is niet ingevuld.")
                Return mvrEindAfrekening
            End If
            ' Provisie line with net amount ProvisieExclusiefBtw and VAT ProvisieBtw. The
            ' percentage is the rate of BtwPercentage1 valid on Factuurdatum divided by 100, so 21
            ' gives 0.21. The VATCode set first is then replaced by that rate's ledger number.
            With regels.AddNew
                .AmountDC = afrekening.ProvisieExclusiefBtw
                .AmountFC = afrekening.ProvisieExclusiefBtw
                .Description = "Provisie"
                .VATCode = "0"
                .VATAmountDC = 0
                .VATAmountFC = 0
                .VATBaseAmountDC = afrekening.ProvisieExclusiefBtw
                .VATBaseAmountFC = afrekening.ProvisieExclusiefBtw
                .GLAccount = GetGrootboekID(InstellingenBeheerController.InstanceGet().GetObservableObject.GrootboekrekeningEindafrekening.Value)
                .GLAccountCode = InstellingenBeheerController.InstanceGet().GetObservableObject.GrootboekrekeningEindafrekening.Value.ToString
                .VATPercentage = InstellingenBeheerController.InstanceGet().GetObservableObject.BtwPercentage1.GeldigPercentage(mvrEindAfrekening.Factuurdatum.Value) / 100
                .VATAmountDC = afrekening.ProvisieBtw
                .VATAmountFC = afrekening.ProvisieBtw
                .VATCode = InstellingenBeheerController.InstanceGet().GetObservableObject.BtwPercentage1.Grootboekrekening.ToString
            End With
            ' Advance payments reduce the settlement. Each non-zero amount becomes a negative line
            ' on the GrootboekRekeningVooruitbetalingen ledger, so a Voorschot of 200 gives -200.
            If afrekening.Voorschot <> 0 Then
                If InstellingenBeheerController.InstanceGet().GetObservableObject.GrootboekRekeningVooruitbetalingen Is Nothing Then
                    mvrEindAfrekening.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Grootboekrekening vooruitbetalingen is niet ingevuld.")
                    Return mvrEindAfrekening
                End If
                With regels.AddNew
                    .AmountDC = -afrekening.Voorschot
                    .AmountFC = (afrekening.Voorschot) * -1
                    .Description = "Vooruitbetaling"
                    .VATCode = "0"
                    .VATAmountDC = 0
                    .VATAmountFC = 0
                    .VATBaseAmountDC = afrekening.Voorschot * -1
                    .VATBaseAmountFC = afrekening.Voorschot * -1
                    .VATPercentage = 0
                    .GLAccount = GetGrootboekID(InstellingenBeheerController.InstanceGet().GetObservableObject.GrootboekRekeningVooruitbetalingen.Value)
                    .GLAccountCode = InstellingenBeheerController.InstanceGet().GetObservableObject.GrootboekRekeningVooruitbetalingen.Value.ToString
                End With
            End If
            If afrekening.VerrekeningVorigVoorschot <> 0 Then
                If InstellingenBeheerController.InstanceGet().GetObservableObject.GrootboekRekeningVooruitbetalingen Is Nothing Then
                    mvrEindAfrekening.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Grootboekrekening vooruitbetalingen is niet ingevuld.")
                    Return mvrEindAfrekening
                End If
                With regels.AddNew
                    .AmountDC = -afrekening.VerrekeningVorigVoorschot
                    .AmountFC = (afrekening.VerrekeningVorigVoorschot) * -1
                    .Description = "Vorige voorschotten"
                    .VATCode = "0"
                    .VATAmountDC = 0
                    .VATAmountFC = 0
                    .VATBaseAmountDC = afrekening.VerrekeningVorigVoorschot * -1
                    .VATBaseAmountFC = afrekening.VerrekeningVorigVoorschot * -1
                    .VATPercentage = 0
                    .GLAccount = GetGrootboekID(InstellingenBeheerController.InstanceGet().GetObservableObject.GrootboekRekeningVooruitbetalingen.Value)
                    .GLAccountCode = InstellingenBeheerController.InstanceGet().GetObservableObject.GrootboekRekeningVooruitbetalingen.Value.ToString
                End With
            End If
            ' These settings are checked after the lines are built but before Insert, so a missing
            ' one returns Mislukt and Exact is not touched.
            If InstellingenBeheerController.InstanceGet().GetObservableObject.GrootboekrekeningEindafrekening Is Nothing Then
                mvrEindAfrekening.CustomTag = New Sync.Status(ImportStatus.Mislukt, "De grootboekrekening van de eindafrekening is niet ingevuld.")
                Return mvrEindAfrekening
            End If
            If InstellingenBeheerController.InstanceGet().GetObservableObject.BtwPercentageEindafrekening Is Nothing Then
                mvrEindAfrekening.CustomTag = New Sync.Status(ImportStatus.Mislukt, "het btw-percentage van de eindafrekening is niet ingevuld.")
                Return mvrEindAfrekening
            End If
            If InstellingenBeheerController.InstanceGet().GetObservableObject.BtwPercentage1.Grootboekrekening Is Nothing Then
                mvrEindAfrekening.CustomTag = New Sync.Status(ImportStatus.Mislukt, "De grootboekrekening van de btw-percentage van de eindafrekening is niet ingevuld.")
                Return mvrEindAfrekening
            End If
            If salesEntryRest.Insert(salesEntry) Then
                mvrEindAfrekening.JournaalpostId = -1
                mvrEindAfrekening.ExternalBookkeepingId = salesEntry.EntryID.ToString
                mvrEindAfrekening.CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
            End If
            WriteRateLimitInfo(_client)
        Catch ex As Exception
            mvrEindAfrekening.CustomTag = New Sync.Status(ImportStatus.Mislukt, ex.Message)
        End Try

        Return mvrEindAfrekening
    End Function

    ''' <summary>
    ''' Commissie, ToeTeSlaan and Keuze lines, lines priced at 0, and a package line with sub lines
    ''' (its amount is their sum, and they are booked themselves) never become sales entry lines.
    ''' </summary>
    Private Function SkipLine(regel As Data.Models.ReserveringRegel) As Boolean
        If regel.RegelSoort = RegelSoort.Commissie Then
            Return True
        ElseIf regel.RegelSoort = RegelSoort.Arrangement AndAlso regel.SubRegels.Any() Then
            Return True
        ElseIf regel.RegelSoort = RegelSoort.ToeTeSlaan Then
            Return True
        ElseIf regel.RegelSoort = RegelSoort.Keuze Then
            Return True
        ElseIf regel.PrijsInclusief = 0 Then
            Return True

        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Rewrites an invoice that is already in Exact. It first probes for the sales entry. If the
    ''' entry is gone, a zero total counts as done, and a not-found error recreates the entry
    ''' through FactuurOpslaan. Otherwise it reuses existing lines where it can, inserts the rest,
    ''' deletes the leftovers, and finally updates the header with the customer, total and period.
    ''' An early return leaves any lines changed before it as changed.
    ''' </summary>
    Private Function FactuurWijzigen(mvrFactuur As Data.Models.Reservering, betalingen As List(Of Data.Models.Betaling)) As Data.Models.Reservering

        Dim salesEntryRest = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntry)()
        Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject
        Try
            Dim bedrag As Decimal
            Dim salesEntryToChange As New ExactOnline.Client.Models.SalesEntry.SalesEntry()
            salesEntryToChange.EntryID = New Guid(mvrFactuur.ExternalBookkeepingId)
            salesEntryToChange.Journal = instelling.BoekhoudDagboekVerkoop.Split(";").First
            salesEntryToChange.EntryDate = mvrFactuur.Factuurdatum.Value
            salesEntryToChange.Type = 20
            salesEntryToChange.Status = 20
            salesEntryToChange.InvoiceNumber = mvrFactuur.Factuurnummer
            salesEntryToChange.PaymentReference = mvrFactuur.Factuurnummer.ToString()
            salesEntryToChange.EntryNumber = mvrFactuur.Factuurnummer
            salesEntryToChange.Rate = 1R
            salesEntryToChange.PaymentCondition = "1"
            Try
                ' Used only to probe whether the entry still exists; the result itself is
                ' discarded.
                salesEntryRest.GetEntity(mvrFactuur.ExternalBookkeepingId)
                WriteRateLimitInfo(_client)
            Catch ex As Exception
                ' A missing entry for an invoice whose total is now 0 needs no rewrite, so it
                ' counts as Gelukt.
                If mvrFactuur.TotaalInclusiefBtw = 0 Then
                    mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
                    Return mvrFactuur
                End If
                ' Any other failure of the probe is rethrown and ends in the outer catch as
                ' Mislukt.
                If ex.Message.Contains("404") OrElse ex.Message.Contains("Resource not found for the segment 'SalesEntries'.") Then
                    'Factuur is verwijderd dus opnieuw opslaan
                    Return FactuurOpslaan(mvrFactuur, betalingen)
                Else
                    Throw
                End If

            End Try

            If mvrFactuur.FactuurNaar Then
                Dim mvrKlant As Data.Models.Klant = KlantBeheerController.FetchByID(mvrFactuur.FactuurKlantID.Value)
                salesEntryToChange.Customer = New Guid(mvrKlant.ExternalBookkeepingId)
            Else
                Dim mvrKlant As Data.Models.Klant = KlantBeheerController.FetchByID(mvrFactuur.KlantID)
                salesEntryToChange.Customer = New Guid(mvrKlant.ExternalBookkeepingId)
            End If
            salesEntryToChange.AmountDC = mvrFactuur.TotaalInclusiefBtw.GetValueOrDefault
            salesEntryToChange.AmountFC = mvrFactuur.TotaalInclusiefBtw.GetValueOrDefault
            salesEntryToChange.Description = mvrFactuur.ToCaption()
            salesEntryToChange.ReportingYear = mvrFactuur.Factuurdatum.Value.Year
            salesEntryToChange.ReportingPeriod = mvrFactuur.Factuurdatum.Value.Month
            Dim entrylinesQuery = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)()


            Dim existingLines As List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine) = GetExistingLines(salesEntryToChange.EntryID)
            Dim entrylinesQuery2 = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)()
            Dim newlines As New List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)

            Dim records As New List(Of Object)

            Dim r2 = mvrFactuur

            ' Sorting by Regelnummer puts the records, and so the LineNumbers, in the invoice's
            ' own line order. The sort changes the ReserveringRegel list of the invoice object
            ' that was passed in.
            r2.ReserveringRegel.Sort(Function(a, b) a.Regelnummer.CompareTo(b.Regelnummer))

            ' Only Normaal, NogTeControleren and a package's cost lines (ExtraKostenArrangement)
            ' with an accommodation or extra costs are sent. Payments follow them, so LineNumber is
            ' the position in this combined list.
            records.AddRange(r2.ReserveringRegel.Where(Function(r) (r.Accommodatie IsNot Nothing OrElse r.Extrakosten IsNot Nothing) AndAlso (r.RegelSoort = RegelSoort.Normaal OrElse r.RegelSoort = RegelSoort.NogTeControleren OrElse r.RegelSoort = RegelSoort.ExtraKostenArrangement)))

            ' Payments follow the reservation lines, so their LineNumbers come after all line
            ' records.
            records.AddRange(betalingen)

            For i As Integer = 0 To records.Count - 1
                Dim mvrLine As ExactOnline.Client.Models.SalesEntry.SalesEntryLine
                Dim mvrRegel As ExactOnline.Client.Models.SalesEntry.SalesEntryLine
                Dim fout As Data.Models.Reservering
                If TypeOf (records(i)) Is Data.Models.Betaling Then
                    bedrag = DirectCast(records(i), Data.Models.Betaling).Bedrag
                Else
                    bedrag = DirectCast(records(i), Data.Models.ReserveringRegel).PrijsInclusief
                End If

                ' The line to reuse is the first remaining existing line whose AmountFC has the
                ' same sign as the new amount, with 0 counting as non-negative. An amount of 100
                ' takes the first line with an AmountFC of 0 or more, and -20 takes the first
                ' negative one. When none matches, a new line is inserted.
                mvrLine = existingLines.FirstOrDefault(Function(l) (l.AmountFC < 0) = (bedrag < 0))


                If mvrLine IsNot Nothing Then
                    Try
                        ' LineNumber is the 1-based position in records, counting records that are
                        ' skipped later, so three reservation lines followed by a payment give the
                        ' payment number 4.
                        mvrLine.LineNumber = i + 1
                        If TypeOf (records(i)) Is Data.Models.Betaling Then
                            fout = RegelAanpassen(DirectCast(records(i), Data.Models.Betaling), r2, mvrLine)
                        Else
                            If SkipLine(DirectCast(records(i), Data.Models.ReserveringRegel)) Then
                                Continue For
                            End If
                            fout = RegelAanpassen(DirectCast(records(i), Data.Models.ReserveringRegel), r2, mvrLine)
                        End If

                        mvrLine.EntryID = salesEntryToChange.EntryID
                        If fout IsNot Nothing Then
                            Return fout
                        End If
                        If Not entrylinesQuery.Update(mvrLine) Then
                            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Toevoegen van regel niet gelukt")
                            Return mvrFactuur
                        End If
                        WriteRateLimitInfo(_client)

                        ' Removing it means no later record reuses this line and the final pass
                        ' does not delete it.
                        existingLines.Remove(mvrLine)

                        Continue For
                    Catch ex As Exception
                        existingLines.Remove(mvrLine)
                        If Not entrylinesQuery.Delete(mvrLine) Then
                            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Verwijderen van regel niet gelukt")
                            Return mvrFactuur
                        End If
                        WriteRateLimitInfo(_client)
                        mvrLine.LineNumber = i + 1
                        If TypeOf (records(i)) Is Data.Models.Betaling Then
                            fout = RegelAanpassen(DirectCast(records(i), Data.Models.Betaling), r2, mvrLine)
                        Else
                            fout = RegelAanpassen(DirectCast(records(i), Data.Models.ReserveringRegel), r2, mvrLine)
                        End If

                        mvrLine.EntryID = salesEntryToChange.EntryID
                        If fout IsNot Nothing Then
                            Return fout
                        End If
                        Try
                            If Not entrylinesQuery.Insert(mvrLine) Then
                                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Toevoegen van regel niet gelukt")
                                Return mvrFactuur
                            End If
                            WriteRateLimitInfo(_client)
                        Catch ex2 As Exception
                            If ex2.Message.Contains("There is no sales entry with this EntryID") Then
                                'Eindafrekeningen worden soms verwijderd
                                Return FactuurOpslaan(mvrFactuur, betalingen)
                            Else
                                Throw
                            End If
                        End Try
                        Continue For
                    End Try


                End If
                ' When no line can be reused, a fresh line is built and inserted.
                mvrRegel = New ExactOnline.Client.Models.SalesEntry.SalesEntryLine()
                mvrRegel.LineNumber = i + 1
                If TypeOf (records(i)) Is Data.Models.Betaling Then
                    fout = RegelAanpassen(DirectCast(records(i), Data.Models.Betaling), r2, mvrRegel)
                Else
                    fout = RegelAanpassen(DirectCast(records(i), Data.Models.ReserveringRegel), r2, mvrRegel)
                End If
                mvrRegel.EntryID = salesEntryToChange.EntryID
                If fout IsNot Nothing Then
                    Return fout
                End If
                If Not entrylinesQuery.Insert(mvrRegel) Then
                    mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Toevoegen van regel niet gelukt")
                    Return mvrFactuur
                End If
                WriteRateLimitInfo(_client)

            Next
            ' Existing lines that no record reused are deleted by ID, so Exact ends with the lines
            ' built from the records.
            For Each mvrLine As ExactOnline.Client.Models.SalesEntry.SalesEntryLine In existingLines
                Dim mvrRegel = New ExactOnline.Client.Models.SalesEntry.SalesEntryLine()
                mvrRegel.ID = mvrLine.ID
                If Not entrylinesQuery.Delete(mvrRegel) Then
                    mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Verwijderen van regel niet gelukt")
                    Return mvrFactuur
                End If

                WriteRateLimitInfo(_client)
            Next
            ' The header update comes after all line changes. Only a True result marks the invoice
            ' Gelukt.
            If salesEntryRest.Update(salesEntryToChange) Then

                WriteRateLimitInfo(_client)

                mvrFactuur.JournaalpostId = -1
                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
            End If
            WriteRateLimitInfo(_client)

        Catch ex As Exception
            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, ex.Message)

        End Try
        Return mvrFactuur
    End Function

    ''' <summary>
    ''' Reads all lines of one sales entry in pages, asking only for ID. Count comes first, then
    ''' requests at offsets 0, 60, 120 and onward. The filter is written as an OData query, where +
    ''' stands for a space. 130 lines take three page requests.
    ''' </summary>
    Private Function GetExistingLines(entryID As Guid) As List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)
        Dim entrylinesQuery = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)()
        Dim lines As Integer
        Dim index As Integer
        Dim existingLines1 As New List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)
        lines = entrylinesQuery.Where(String.Format("EntryID+eq+guid'{0}'", entryID)).Count()
        index = 0

        While (index < lines)
            existingLines1.AddRange(entrylinesQuery.Where(String.Format("EntryID+eq+guid'{0}'", entryID)).Select({"ID"}) _
            .Skip(index) _
            .Get())
            index += 60
        End While

        ' The lines are returned ordered by LineNumber, which callers rely on when they reuse the
        ' first line.
        existingLines1 = existingLines1.OrderBy(Function(r) r.LineNumber).ToList()

        Return existingLines1
    End Function

    ''' <summary>
    ''' Rewrites an existing Verzamelfactuur entry from the current lines of its Deelfacturen. A
    ''' missing entry is not recreated: GetEntity throws, and the catch reports Mislukt. Existing
    ''' lines are reused in order, extra lines are inserted, leftovers are deleted, and then the
    ''' header is updated.
    ''' </summary>
    Private Function VerzamelFactuurWijzigen(mvrFactuur As Data.Models.Reservering) As Data.Models.Reservering
        Dim salesEntryRest = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntry)()
        WriteRateLimitInfo(_client)
        Dim instelling As Data.Models.Instelling = InstellingenBeheerController.InstanceGet().GetObservableObject
        Try
            Dim salesEntryToChange As New ExactOnline.Client.Models.SalesEntry.SalesEntry()
            salesEntryToChange.EntryID = New Guid(mvrFactuur.ExternalBookkeepingId)
            salesEntryToChange.Journal = instelling.BoekhoudDagboekVerkoop.Split(";").First
            salesEntryToChange.EntryDate = mvrFactuur.Factuurdatum.Value
            salesEntryToChange.Type = 20
            salesEntryToChange.Status = 20
            salesEntryToChange.InvoiceNumber = mvrFactuur.Factuurnummer
            salesEntryToChange.PaymentReference = mvrFactuur.Factuurnummer.ToString()
            salesEntryToChange.EntryNumber = mvrFactuur.Factuurnummer
            salesEntryToChange.Rate = 1R
            salesEntryToChange.PaymentCondition = "1"
            ' A probe only; if the entry no longer exists, it throws before any line is touched.
            salesEntryRest.GetEntity(mvrFactuur.ExternalBookkeepingId)
            WriteRateLimitInfo(_client)

            If mvrFactuur.FactuurNaar Then
                Dim mvrKlant As Data.Models.Klant = KlantBeheerController.FetchByID(mvrFactuur.FactuurKlantID.Value)
                salesEntryToChange.Customer = New Guid(mvrKlant.ExternalBookkeepingId)
            Else
                Dim mvrKlant As Data.Models.Klant = KlantBeheerController.FetchByID(mvrFactuur.KlantID)
                salesEntryToChange.Customer = New Guid(mvrKlant.ExternalBookkeepingId)
            End If
            salesEntryToChange.AmountDC = mvrFactuur.TotaalInclusiefBtw.GetValueOrDefault
            salesEntryToChange.AmountFC = mvrFactuur.TotaalInclusiefBtw.GetValueOrDefault
            salesEntryToChange.Description = mvrFactuur.ToCaption()

            Dim regel As Data.Models.ReserveringRegel
            Dim entrylinesQuery = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)()
            Dim entrylinesQuery2 = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)()

            Dim existingLines As List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine) = GetExistingLines(salesEntryToChange.EntryID)
            WriteRateLimitInfo(_client)


            Dim deelfacturen As List(Of Data.Models.Reservering) = ReserveringLijstController.Deelfacturen(mvrFactuur.ID)

            For Each reservering In deelfacturen
                ' Line numbers restart with each Deelfactuur, so two Deelfacturen of two lines
                ' each give LineNumbers 1, 2, 1, 2.
                reservering.ReserveringRegel.Sort(Function(a, b) a.Regelnummer.CompareTo(b.Regelnummer))
                For i As Integer = 0 To reservering.ReserveringRegel.Count - 1
                    regel = reservering.ReserveringRegel(i)
                    If SkipLine(regel) Then
                        Continue For
                    End If
                    ' Reuse depends on i, the index within this Deelfactuur, compared with the
                    ' shrinking count of unused existing lines. With 3 existing lines and 5 new
                    ' ones, i 0 and 1 reuse (leaving 2, then 1), i 2 compares 2 < 1 and inserts,
                    ' and so do i 3 and 4. The one unused line is deleted at the end.
                    Dim newLijn As Boolean = If(i < existingLines.Count, False, True)
                    Dim fout As Data.Models.Reservering
                    Dim mvrLine As ExactOnline.Client.Models.SalesEntry.SalesEntryLine
                    If newLijn Then
                        mvrLine = New ExactOnline.Client.Models.SalesEntry.SalesEntryLine
                        mvrLine.LineNumber = i + 1
                        ' RegelAanpassen receives the Deelfactuur, not mvrFactuur, so a rejected
                        ' line's reason is written on the Deelfactuur and that object is returned.
                        fout = RegelAanpassen(regel, reservering, mvrLine)
                        mvrLine.EntryID = salesEntryToChange.EntryID
                        If fout IsNot Nothing Then
                            Return fout
                        End If
                        If Not entrylinesQuery.Insert(mvrLine) Then
                            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Toevoegen van regel niet gelukt")
                            Return mvrFactuur
                        End If
                        WriteRateLimitInfo(_client)

                    Else
                        ' A reused line carries only the ID of the first unused existing line; the
                        ' update then replaces its contents.
                        mvrLine = New ExactOnline.Client.Models.SalesEntry.SalesEntryLine With {.ID = existingLines(0).ID}
                        existingLines.Remove(existingLines(0))

                        mvrLine.LineNumber = i + 1
                        fout = RegelAanpassen(reservering.ReserveringRegel(i), reservering, mvrLine)
                        If fout IsNot Nothing Then
                            Return fout
                        End If
                        Try
                            If Not entrylinesQuery.Update(mvrLine) Then
                                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Aanpassen van regel niet gelukt")
                                Return mvrFactuur
                            End If
                            WriteRateLimitInfo(_client)
                        Catch ex2 As Exception
                            ' When the update fails, the line object goes back into existingLines
                            ' so the final pass deletes it, and the record is inserted as a new
                            ' line instead.
                            existingLines.Add(mvrLine)
                            mvrLine = New ExactOnline.Client.Models.SalesEntry.SalesEntryLine()
                            mvrLine.LineNumber = i + 1
                            fout = RegelAanpassen(reservering.ReserveringRegel(i), reservering, mvrLine)
                            mvrLine.EntryID = salesEntryToChange.EntryID
                            If fout IsNot Nothing Then
                                Return fout
                            End If
                            If Not entrylinesQuery.Insert(mvrLine) Then
                                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Toevoegen van regel niet gelukt")
                                Return mvrFactuur
                            End If
                            WriteRateLimitInfo(_client)
                        End Try

                    End If

                Next

            Next
            ' Existing lines that were not reused are deleted by ID before the header is updated.
            For Each l As ExactOnline.Client.Models.SalesEntry.SalesEntryLine In existingLines
                Dim mvrRegel2 = New ExactOnline.Client.Models.SalesEntry.SalesEntryLine With {.ID = l.ID}
                If Not entrylinesQuery.Delete(mvrRegel2) Then
                    mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Verwijderen van regel niet gelukt")
                    Return mvrFactuur
                End If
                WriteRateLimitInfo(_client)


            Next
            ' Gelukt is set only when the header update returns True.
            If salesEntryRest.Update(salesEntryToChange) Then
                mvrFactuur.JournaalpostId = -1
                mvrFactuur.ExternalBookkeepingId = salesEntryToChange.EntryID.ToString
                mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
            End If
            WriteRateLimitInfo(_client)
        Catch ex As Exception
            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, ex.Message)
        End Try
        Return mvrFactuur
    End Function

    ''' <summary>
    ''' Empties an EindAfrekening already in Exact whose total has become 0. After confirming that
    ''' the entry exists, it deletes the existing lines. A NotFoundException means the entry was
    ''' already deleted and is reported as DeelsGelukt.
    ''' </summary>
    Private Function EindafrekeningOpNulStellen(mvrFactuur As Data.Models.Reservering) As Data.Models.Reservering

        Dim salesEntryRest = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntry)()
        Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject
        Dim j As Integer
        Try
            Dim salesEntryToChange As New ExactOnline.Client.Models.SalesEntry.SalesEntry()
            salesEntryToChange.EntryID = New Guid(mvrFactuur.ExternalBookkeepingId)
            salesEntryToChange.Journal = instelling.BoekhoudDagboekVerkoop.Split(";").First
            salesEntryToChange.EntryDate = mvrFactuur.Factuurdatum.Value
            salesEntryToChange.Type = 20
            salesEntryToChange.Status = 20
            salesEntryToChange.InvoiceNumber = mvrFactuur.Factuurnummer
            salesEntryToChange.PaymentReference = mvrFactuur.Factuurnummer.ToString()
            salesEntryToChange.EntryNumber = mvrFactuur.Factuurnummer
            salesEntryToChange.Rate = 1R
            salesEntryToChange.PaymentCondition = "1"
            ' A probe only; a missing entry raises NotFoundException, which the catch below
            ' reports as DeelsGelukt.
            salesEntryRest.GetEntity(mvrFactuur.ExternalBookkeepingId)
            WriteRateLimitInfo(_client)

            If mvrFactuur.FactuurNaar Then
                Dim mvrKlant As Data.Models.Klant = KlantBeheerController.FetchByID(mvrFactuur.FactuurKlantID.Value)
                salesEntryToChange.Customer = New Guid(mvrKlant.ExternalBookkeepingId)
            Else
                Dim mvrKlant As Data.Models.Klant = KlantBeheerController.FetchByID(mvrFactuur.KlantID)
                salesEntryToChange.Customer = New Guid(mvrKlant.ExternalBookkeepingId)
            End If
            salesEntryToChange.AmountDC = mvrFactuur.TotaalInclusiefBtw.GetValueOrDefault
            salesEntryToChange.AmountFC = mvrFactuur.TotaalInclusiefBtw.GetValueOrDefault
            salesEntryToChange.Description = mvrFactuur.ToCaption()

            Dim entrylinesQuery = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)()

            Dim existingLines1 As List(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine) = GetExistingLines(salesEntryToChange.EntryID)
            Dim entrylinesQuery2 = _client.For(Of ExactOnline.Client.Models.SalesEntry.SalesEntryLine)()

            ' j is 0 here, so deletion starts at index 0 and covers every line.
            Dim tempindex As Integer = j
            Dim mvrLine As ExactOnline.Client.Models.SalesEntry.SalesEntryLine
            For x As Integer = tempindex To existingLines1.Count - 1
                mvrLine = existingLines1(x)
                If Not entrylinesQuery.Delete(mvrLine) Then
                    mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, "Verwijderen van regel niet gelukt")
                    Return mvrFactuur
                End If
                WriteRateLimitInfo(_client)


            Next
            ' Gelukt once all lines are deleted; the entry's header in Exact is not updated.
            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Gelukt, "")
            Return mvrFactuur

        Catch ex2 As NotFoundException
            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.DeelsGelukt, "Eindafrekening reeds verwijderd.")
        Catch ex As Exception
            mvrFactuur.CustomTag = New Sync.Status(ImportStatus.Mislukt, ex.Message)

        End Try
        Return mvrFactuur
    End Function

    ''' <summary>
    ''' Always returns an empty string; no description is looked up in Exact.
    ''' </summary>
    Public Function GetGrootboekRekeningOmschrijving(nummer As Integer) As String Implements IBoekhoudController.GetGrootboekRekeningOmschrijving

        Return ""
    End Function

    Public Event ProgressChanged As EventHandler(Of ProgressChangedEventArgs) Implements IBoekhoudController.ProgressChanged

    ''' <summary>
    ''' Reports progress and also acts as the stop signal of a run. Progress must lie from 0 to 100,
    ''' or ArgumentException is thrown before anything is raised.
    ''' </summary>
    Protected Sub OnProgressChanged(ByVal omschrijving As String, ByVal progress As Integer, ByVal foutmelding As String, ByVal status As Sync.Status)
        If progress > 100 OrElse progress < 0 Then
            Throw New ArgumentException("progress heeft een ongeldige waarde, deze mag niet kleiner zijn dan 0 en niet groter dan 100", "progress")
        End If
        ' The event is raised on a thread-pool task with sender Nothing, so handlers run
        ' asynchronously and may receive reports out of order.
        Task.Run(Sub() RaiseEvent ProgressChanged(Nothing, New ProgressChangedEventArgs(omschrijving, progress, foutmelding, status)))
        ' A Mislukt status throws "Import gestopt" unless foutmelding contains "(503)".
        ' foutmelding must not be Nothing in that case.
        If status IsNot Nothing AndAlso status.ImportStatus = ImportStatus.Mislukt AndAlso Not foutmelding.Contains("(503)") Then
            Throw New Exception(String.Format("Import gestopt: {0}", foutmelding))
        End If
    End Sub

    ''' <summary>
    ''' No resources are held; Dispose only records that it was called.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub

    ''' <summary>
    ''' Set by Dispose(Boolean).
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls


End Class

End Namespace
