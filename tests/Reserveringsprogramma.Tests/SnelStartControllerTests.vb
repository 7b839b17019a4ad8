' Covers three parts of the accounting link: which payments are chosen for export, how an invoice
' and a collective invoice become journal posts in a file-based administration, and how a payment
' method is found by its ledger number. Every test seeds its own rows with GUID-based or random
' names, so reruns on the shared test database do not collide. The invoice test points the shared
' settings at a temporary folder, syncs, then reads the posts back from the folder's JSON file.
' Its Finally block resets the settings and the seed's VAT rate 5.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports SnelStartSync
Imports SqlServerStandIn
Imports Xunit

' Export rules of 016's SnelStartController, against the garrofen_test database (README "SQL Server stand-in").
Public Class SnelStartControllerTests
    <Fact>
    Public Sub OnlyNewOrChangedPaymentsOfInvoicedBookingsByABookedMethodAreExported()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        ' A GUID in the contact person makes this customer this run's own on the shared database.
        Dim klant As New Klant With {.Contactpersoon = "SnelStart " & Guid.NewGuid().ToString(), .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
        Dim metGrootboek As New Betaalwijze With {.Naam = "Pin", .Grootboekrekening = 1100}
        ' This method has no ledger account, and payments made through it are left out below.
        Dim zonderGrootboek As New Betaalwijze With {.Naam = "Kas"}
        Dim gefactureerd, nietGefactureerd As Reservering
        Dim nieuw, geboekt, viaKas, ongefactureerd As Betaling
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Klant.Add(klant)
            uow.Betaalwijze.Add(metGrootboek)
            uow.Betaalwijze.Add(zonderGrootboek)
            gefactureerd = New Reservering With {.Klant = klant, .Aankomstdatum = #7/1/2027#, .Vertrekdatum = #7/8/2027#, .Status = 2, .Factuurnummer = 99001, .Factuurdatum = #6/1/2027#}
            ' The same as gefactureerd except for the missing invoice number.
            nietGefactureerd = New Reservering With {.Klant = klant, .Aankomstdatum = #7/1/2027#, .Vertrekdatum = #7/8/2027#, .Status = 2, .Factuurdatum = #6/1/2027#}
            uow.Reservering.Add(gefactureerd)
            uow.Reservering.Add(nietGefactureerd)
            ' This commit gives the methods and reservations their IDs. The payments take those
            ' IDs as plain key values in Via and BetalingVanReservering, so the commit must come
            ' before the payments are built.
            uow.Commit()
            nieuw = New Betaling With {.Datum = #6/2/2027#, .Bedrag = 100D, .Via = metGrootboek.ID, .BetalingVanReservering = gefactureerd.ID}
            ' A set journal post marks this 50 payment as already booked.
            geboekt = New Betaling With {.Datum = #6/2/2027#, .Bedrag = 50D, .Via = metGrootboek.ID, .BetalingVanReservering = gefactureerd.ID, .Journaalpost = 7}
            viaKas = New Betaling With {.Datum = #6/2/2027#, .Bedrag = 20D, .Via = zonderGrootboek.ID, .BetalingVanReservering = gefactureerd.ID}
            ongefactureerd = New Betaling With {.Datum = #6/2/2027#, .Bedrag = 10D, .Via = metGrootboek.ID, .BetalingVanReservering = nietGefactureerd.ID}
            For Each b In {nieuw, geboekt, viaKas, ongefactureerd}
                uow.Betaling.Add(b)
            Next
            uow.Commit()
        End Using

        ' The last export was after every save here, so the booked payment has not changed since.
        Dim ids = SnelStartController.BetalingenVoorExportSnelStart(Date.Now.AddHours(1), #1/1/2027#).Select(Function(b) b.ID).ToList()

        ' Each excluded payment differs from nieuw in one thing: a journal post, a method without
        ' a ledger, or a reservation without an invoice number.
        Assert.Contains(nieuw.ID, ids)
        Assert.DoesNotContain(geboekt.ID, ids)
        Assert.DoesNotContain(viaKas.ID, ids)
        Assert.DoesNotContain(ongefactureerd.ID, ids)
        ' With the second date moved from 1 January to 1 June 2027, the reservation's invoice
        ' date, the same new payment is no longer returned.
        Assert.Empty(SnelStartController.BetalingenVoorExportSnelStart(Date.Now.AddHours(1), #6/1/2027#).Where(Function(b) b.ID = nieuw.ID))
    End Sub

    ' Then a collective invoice whose post is changed in place: its sub-invoice's line at the seed's
    ' 9 % rate (VAT id 5) is booked again with its VAT.
    <Fact>
    Public Sub AnInvoiceIsBookedDebitOnSalesAndCreditOnTheAccommodationAndVatLedgersWithoutTouristTax()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        ' A fresh temporary folder serves as the administration. adm.json names four ledgers and
        ' puts 8000 in the sales-invoice group, and the sync's journal posts are read back from
        ' this same file.
        Dim map = IO.Path.Combine(IO.Path.GetTempPath(), "snelstart-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(map)
        IO.File.WriteAllText(IO.Path.Combine(map, "adm.json"), "{""Grootboeken"":[{""Nummer"":8000,""Omschrijving"":""Verkoop"",""Groep"":""VerkoopFacturen""},{""Nummer"":8010,""Omschrijving"":""Huur""},{""Nummer"":1600,""Omschrijving"":""Btw""},{""Nummer"":1610,""Omschrijving"":""Btw 9""}]}")
        ' The settings are changed only on the shared instance, with no Update; Reset in Finally
        ' keeps them out of later tests.
        Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()
        instelling.KoppelingServer = map
        instelling.KoppelingAdministratie = "adm"
        instelling.KoppelingDBType = 0
        instelling.KoppelingLoginName = "snelstart"
        instelling.KoppelingLoginPassword = Garrofen.Shared.Cryptography.Encrypt("snelstart", Nothing)
        instelling.BtwPlichtig = True
        Dim klantId, huisId As Integer
        Try
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim klant As New Klant With {.Contactpersoon = "SnelStart " & Guid.NewGuid().ToString(), .Code = "D" & Guid.NewGuid().ToString("N").Substring(0, 8), .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
                Dim huis As New Accommodatie With {.Naam = "Huis SnelStart", .Grootboekrekening = 8010}
                Dim btw As New BtwPercentage With {.Omschrijving = "Hoog", .PercentageHuidig = 21D, .Grootboekrekening = 1600}
                Dim factuur As New Reservering With {.Klant = klant, .Aankomstdatum = #7/1/2027#, .Vertrekdatum = #7/8/2027#, .Status = 2, .Factuurnummer = 99002, .Factuurdatum = #6/1/2027#, .TotaalInclusiefBtw = 126D}
                uow.Klant.Add(klant)
                uow.Accommodatie.Add(huis)
                uow.Reservering.Add(factuur)
                ' The first commit stores the customer, accommodation and invoice. The lines,
                ' which carry a new 21 % rate on ledger 1600, are attached and saved afterwards.
                uow.Commit()
                factuur.ReserveringRegel.Add(New ReserveringRegel With {.Reservering1 = factuur, .RegelSoort = RegelSoort.Accommodatie, .Accommodatie1 = huis, .Omschrijving = "Huur", .PrijsInclusief = 121D, .PrijsExclusief = 100D, .BtwPercentage = btw})
                ' The tourist tax of 5 is part of the 126 total but gets no ledger line of its own
                ' in the expected post.
                factuur.ReserveringRegel.Add(New ReserveringRegel With {.Reservering1 = factuur, .RegelSoort = RegelSoort.Toeristenbelasting, .Omschrijving = "Toeristenbelasting", .PrijsInclusief = 5D, .PrijsExclusief = 5D, .BtwPercentage = btw})
                uow.Commit()

                Using controller As New SnelStartController()
                    Assert.True(controller.SyncFacturenNaarSnelStart(#1/1/2000#, New List(Of Reservering) From {factuur}))
                End Using
                ' The IDs are kept so the second unit of work can load the same rows.
                klantId = klant.ID : huisId = huis.ID
            End Using
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim klant = uow.Klant.FindById(klantId)
                Dim huis = uow.Accommodatie.FindById(huisId)
                Dim negen = uow.BtwPercentage.FindById(5)
                ' Giving the seed's 9 % rate ledger 1610 sends its VAT to its own account; the
                ' Finally block clears it again.
                negen.Grootboekrekening = 1610
                ' The collective invoice carries the 109 total and has no lines; its only line
                ' sits on the sub-invoice below.
                Dim verzamel As New Reservering With {.Klant = klant, .Aankomstdatum = #7/1/2027#, .Vertrekdatum = #7/8/2027#, .Status = ReserveringStatus.Verzamelfactuur, .Factuurnummer = 99003, .Factuurdatum = #6/1/2027#, .TotaalInclusiefBtw = 109D}
                uow.Reservering.Add(verzamel)
                ' Committed first so that verzamel.ID exists for the sub-invoice's
                ' VerzamelFactuurID.
                uow.Commit()
                Dim deel As New Reservering With {.Klant = klant, .VerzamelFactuurID = verzamel.ID, .Aankomstdatum = #7/1/2027#, .Vertrekdatum = #7/8/2027#, .Status = 2, .Factuurdatum = #6/1/2027#}
                deel.ReserveringRegel.Add(New ReserveringRegel With {.Reservering1 = deel, .RegelSoort = RegelSoort.Accommodatie, .Accommodatie1 = huis, .Omschrijving = "Huur", .PrijsInclusief = 109D, .PrijsExclusief = 100D, .BtwPercentage = negen})
                uow.Reservering.Add(deel)
                uow.Commit()
                Using controller As New SnelStartController()
                    Assert.True(controller.SyncFacturenNaarSnelStart(#1/1/2000#, New List(Of Reservering) From {verzamel}))
                    ' Syncing the same invoice a second time adds no post, as the count of two
                    ' below shows.
                    Assert.True(controller.SyncFacturenNaarSnelStart(#1/1/2000#, New List(Of Reservering) From {verzamel}))
                End Using
            End Using

            Dim posten = Newtonsoft.Json.JsonConvert.DeserializeObject(Of SnelStartGatewayNET.Administratie)(IO.File.ReadAllText(IO.Path.Combine(map, "adm.json"))).Posten
            ' Formats each journal line as the ledger number, then D and the debit, or C and the
            ' credit when the debit is zero, in whole units, e.g. 8000 D126.
            Dim regels = Function(p As SnelStartGatewayNET.clsGWayJournaalPost) p.Regels.Select(Function(r) $"{r.prpGWayGrootboekNummerSet} {If(r.prpGWayDebetSet <> 0, "D" & r.prpGWayDebetSet.ToString("0"), "C" & r.prpGWayCreditSet.ToString("0"))}").ToArray()
            Assert.Equal(2, posten.Count)
            ' First invoice: 126 is debited to sales. The credits are the rent exclusive of VAT,
            ' 100, on the accommodation's 8010, and 21 = 121 − 100 on the rate's 1600.
            Assert.Equal({"8000 D126", "8010 C100", "1600 C21"}, regels(posten(0)))
            ' Collective invoice: 109 is debited, and the sub-invoice's line gives 100 on 8010 and
            ' 9 = 109 − 100 on 1610.
            Assert.Equal({"8000 D109", "8010 C100", "1610 C9"}, regels(posten(1)))
        Finally
            InstellingenBeheerController.Reset()
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Puts the seed's rate back without a ledger for other tests.
                uow.BtwPercentage.FindById(5).Grootboekrekening = Nothing
                uow.Commit()
            End Using
        End Try
    End Sub

    ' The payment import from SnelStart skips the posts of a journal that is a payment method's
    ' ledger; methods without a ledger (the seed's) are passed over.
    <Fact>
    Public Sub APaymentMethodIsFoundByItsLedgerBesideMethodsWithoutOne()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        ' A random six-digit ledger keeps this run's method from matching rows left by earlier
        ' runs.
        Dim grootboek = New Random().Next(100000, 900000)
        Dim pin As New Betaalwijze With {.Naam = "Pin " & grootboek, .Grootboekrekening = grootboek}
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Betaalwijze.Add(New Betaalwijze With {.Naam = "Kas " & grootboek})
            uow.Betaalwijze.Add(pin)
            uow.Commit()
        End Using
        BetaalwijzeLijstController.InstanceGet().Notify(Nothing, Garrofen.ReserveringsProgramma.CrudActie.None)

        ' The lookup by ledger number returns the ID of the method that holds it.
        Assert.Equal(pin.ID, BetaalwijzeLijstController.InstanceGet().FindByGrootboek(grootboek))
    End Sub
End Class
