' Runs both accounting exports against a local listener (Luisteraar) that records every request
' and returns canned answers. Each test then parses the recorded request bodies to check what was
' booked. The constructor runs before each test: it configures the program's container and saves a
' new VAT rate, house, customer and invoice under one random number. It also sets the accounting
' settings, which each test resets in its Finally block.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports SqlServerStandIn
Imports Xunit

' The Exact Online and Cash exports of 030 against a listener on this machine that answers as those
' services do: an invoice of 1210 (rent 1000 on ledger 8010, VAT 210 on ledger 1600) is sent as the
' service's booking of its receivable, rent and VAT.
Public Class BoekhoudingExportTests
    Private ReadOnly _factuur As Reservering

    Public Sub New()
        Global.Reserveringsprogramma.StartContainer.Configure()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        ' One random number is the customer code, reservation number and invoice number, so this
        ' run's invoice and bookings can be picked out from older rows.
        Dim nummer = New Random().Next(100000, 900000)
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim btw As New BtwPercentage With {.Omschrijving = "Hoog " & nummer, .PercentageHuidig = 21D, .Grootboekrekening = 1600}
            Dim huis As New Accommodatie With {.Naam = "Boekhouding " & nummer, .Grootboekrekening = 8010}
            Dim klant As New Klant With {.Contactpersoon = "Boekhouding " & nummer, .Code = nummer.ToString(), .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
            uow.BtwPercentage.Add(btw) : uow.Accommodatie.Add(huis) : uow.Klant.Add(klant)
            uow.Commit()
            Dim r As New Reservering With {.Klant = klant, .Reserveringnummer = nummer, .Factuurnummer = nummer, .Factuurdatum = #6/1/2090#, .Status = ReserveringStatus.Factuur, .Aankomstdatum = #7/1/2090#, .Vertrekdatum = #7/8/2090#, .Volwassen = 2, .TotaalInclusiefBtw = 1210D, .TotaalExclusiefBtw = 1000D}
            r.ReserveringRegel.Add(New ReserveringRegel With {.RegelSoort = RegelSoort.Accommodatie, .Accommodatie = huis.ID, .Omschrijving = "Huur", .Aantal = 1, .PrijsInclusief = 1210D, .PrijsExclusief = 1000D, .Btw = 21D, .Percentage = btw.ID})
            uow.Reservering.Add(r)
            uow.Commit()
            _factuur = ReserveringLijstController.FetchByID(r.ID, uow)
        End Using
        Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()
        ' Administration 7 matches the division given to the Exact client and the /api/v1/7/ path
        ' checked below.
        instelling.KoppelingAdministratie = "7"
        ' The first part, 70, becomes the Exact journal, and the second, 1300, is the ledger Cash
        ' books the receivable on.
        instelling.BoekhoudDagboekVerkoop = "70;1300"
        ' The blocking date lies before the invoice date.
        instelling.BlokkerenTotEnMet = #5/31/2090#
        instelling.BtwPlichtig = True
    End Sub

    ' The customer is new to Exact and was read (and cached) by the program before the export, as
    ' the reservation screens do: the account the customer step makes is the invoice's customer.
    <Fact>
    Public Sub ExactGetsTheInvoiceAsASalesEntryOfRentAndVat()
        ' A ledger code becomes a GUID by left-padding it with zeros to 32 hex digits, so the
        ' answer and the assertion agree on 8010's ID.
        Dim rekening = Function(code As String) New Guid(code.PadLeft(32, "0"c))
        Dim account = Guid.NewGuid()
        Try
            Using exact As New Luisteraar("http://127.0.0.1:19114/",
                Function(method, pad, body)
                    ' The $count check must come before the GLAccounts check, which would also
                    ' match it. Any unmatched request, such as the sales entry POST, gets a fresh
                    ' EntryID.
                    If pad.Contains("GLAccounts/$count") Then Return "2"
                    If pad.Contains("GLAccounts") Then Return $"{{""d"":{{""results"":[{{""ID"":""{rekening("8010")}"",""Code"":""8010""}},{{""ID"":""{rekening("1600")}"",""Code"":""1600""}}]}}}}"
                    If pad.Contains("crm/Accounts") Then Return $"{{""d"":{{""ID"":""{account}""}}}}"
                    Return $"{{""d"":{{""EntryID"":""{Guid.NewGuid()}""}}}}"
                End Function)
                KlantBeheerController.FetchByID(_factuur.KlantID)
                Using controller As New ExactController(New Garrofen.ReserveringsProgramma.CustomExactOnlineClient("http://127.0.0.1:19114", 7, Function() "token"))
                    ' SyncKlanten creates the account that the listener answers with, and
                    ' SyncFacturen then books the invoice against that customer.
                    controller.SyncKlanten(controller.ImportKlanten(#1/1/2000#, {_factuur}.ToList()))
                    Assert.True(controller.SyncFacturen(#1/1/2000#, {_factuur}.ToList(), Date.Now))
                End Using

                ' Each recorded request is the method and path, a line feed, then the body;
                ' splitting at the first line feed into two parts keeps the JSON whole.
                Dim entry = Newtonsoft.Json.Linq.JObject.Parse(exact.Verzoeken.Single(Function(v) v.StartsWith("POST /api/v1/7/salesentry/SalesEntries")).Split({vbLf}, 2, StringSplitOptions.None)(1))
                ' The full 1210 is the receivable under journal 70, for this invoice number and
                ' the account the customer step made.
                Assert.Equal({"70", "1210", _factuur.Factuurnummer.ToString(), account.ToString()}, {CStr(entry("Journal")), CStr(entry("AmountDC")), CStr(entry("InvoiceNumber")), CStr(entry("Customer"))})
                Dim regel = entry("SalesEntryLines").Single()
                ' The single line carries the net 1000 on 8010's GUID and the VAT 210, with the
                ' VAT ledger 1600 as its VAT code.
                Assert.Equal({rekening("8010").ToString(), "1000", "210", "1600"}, {CStr(regel("GLAccount")), CStr(regel("AmountDC")), CStr(regel("VATAmountDC")), CStr(regel("VATCode"))})
            End Using
        Finally
            InstellingenBeheerController.Reset()
        End Try
    End Sub

    <Fact>
    Public Sub CashGetsTheInvoiceAsBookingsOfReceivableRentAndVat()
        Const ns = "https://www.cashweb.nl/?api/3.0"
        ' Here the invoice also holds a breakfast package of 121: the package line is the sum of its
        ' sub line, the breakfast cost on ledger 8020, which alone is booked.
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim r = uow.Reservering.FindById(_factuur.ID)
            Dim btw = _factuur.ReserveringRegel(0).Percentage
            Dim pakket As New ReserveringRegel With {.RegelSoort = RegelSoort.Arrangement, .Omschrijving = "Ontbijtpakket", .Aantal = 1, .PrijsInclusief = 121D, .PrijsExclusief = 100D, .Btw = 21D, .Percentage = btw}
            Dim ontbijt As New ReserveringRegel With {.RegelSoort = RegelSoort.ExtraKostenArrangement, .Parent = pakket, .ExtraKosten1 = New ExtraKosten With {.Code = "Ontbijt " & r.ID, .Grootboekrekening = 8020, .BtwPercentage = btw}, .Omschrijving = "Ontbijt", .Aantal = 1, .PrijsInclusief = 121D, .PrijsExclusief = 100D, .Btw = 21D, .Percentage = btw}
            r.ReserveringRegel.Add(pakket) : r.ReserveringRegel.Add(ontbijt)
            ' The total becomes 1210 plus 121, which is 1331, and the house line stays as it was.
            r.TotaalInclusiefBtw = 1331D
            uow.Commit()
        End Using
        Try
            Using cash As New Luisteraar("http://127.0.0.1:19115/cashweb/",
                Function(method, pad, body)
                    Dim antwoord = If(body.Contains("<Authenticate"), $"<AuthenticateResponse xmlns='{ns}'><response><code>1</code></response><token>t</token></AuthenticateResponse>",
                                      $"<ImportResponse xmlns='{ns}'><response><code>1</code></response><transaction><status>2</status></transaction></ImportResponse>")
                    Return $"<s:Envelope xmlns:s='http://schemas.xmlsoap.org/soap/envelope/'><s:Body>{antwoord}</s:Body></s:Envelope>"
                End Function)
                Using controller As New CashController()
                    ' Nothing is passed instead of an invoice list, which is why the bookings are
                    ' filtered by reservation number below.
                    Assert.True(controller.SyncFacturen(#1/1/2000#, Nothing, Date.Now))
                End Using

                ' Each import request carries a base64 payload between data tags, and the last
                ' decoded payload is the one parsed.
                Dim data = cash.Verzoeken.Where(Function(v) v.Contains("<data>")).Select(Function(v) Text.Encoding.UTF8.GetString(Convert.FromBase64String(Text.RegularExpressions.Regex.Match(v, "<data>(.*)</data>").Groups(1).Value))).Last()
                ' Only R0301 records whose F0303 holds this reservation number are kept, each as
                ' its F0201 and F0307 values.
                Dim boekingen = XDocument.Parse(data).Root.Elements("R0301").Where(Function(m) m.Element("F0303").Value = _factuur.Reserveringnummer.ToString()).Select(Function(m) $"{m.Element("F0201").Value} {m.Element("F0307").Value}").ToArray()
                ' Worked: amounts appear times 100, debits positive. Ledger 1300 gets 1331 as
                ' 133100. Rent 1000 and VAT 210 are credited as -100000 and -21000. Breakfast 100
                ' on 8020 and its VAT 21 are credited as -10000 and -2100. The package line adds
                ' nothing.
                Assert.Equal({"1300 133100", "8010 -100000", "1600 -21000", "8020 -10000", "1600 -2100"}, boekingen)
            End Using
        Finally
            InstellingenBeheerController.Reset()
        End Try
    End Sub
End Class
