' Each test saves its own customer, reservations and, where needed, units through a UnitOfWork,
' then calls one query or action of ReserveringLijstController and checks only the rows it made.
' Reservation numbers start from a random base, so one run's rows stay apart from seeded or
' earlier rows, and each query is bounded by those numbers or its result is filtered to the test's
' own IDs. Nothing is removed afterwards, so every test must cope with rows left by other runs.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports SqlServerStandIn
Imports Xunit

' Against the garrofen_test database that test.sh starts and seeds (README "SQL Server stand-in").
Public Class ReserveringLijstControllerTests
    ''' <summary>
    ''' Fixed day shared by most tests, so the ranges and the expected day-by-day values are the
    ''' same on every run.
    ''' </summary>
    Private Shared ReadOnly Dag As New Date(2031, 3, 10)

    ''' <summary>
    ''' Builds an unsaved confirmed reservation for two adults; it is stored only when the caller
    ''' adds it to a UnitOfWork and commits.
    ''' </summary>
    Private Shared Function NieuweReservering(klant As Klant, nummer As Integer, aankomst As Date, vertrek As Date, accommodatie As Integer?) As Reservering
        Dim r As New Reservering With {.Klant = klant, .Reserveringnummer = nummer, .Status = ReserveringStatus.Bevestiging, .Aankomstdatum = aankomst, .Vertrekdatum = vertrek, .Volwassen = 2}
        ' With Nothing the reservation gets no lines at all; with a unit it gets one Accommodatie
        ' line, number 1, quantity 1.
        If accommodatie.HasValue Then r.ReserveringRegel.Add(New ReserveringRegel With {.Regelnummer = 1, .RegelSoort = RegelSoort.Accommodatie, .Accommodatie = accommodatie, .Aantal = 1, .Percentage = 1})
        Return r
    End Function

    <Fact>
    Public Sub OutstandingReservationsAreThoseArrivingInTheRangeWithAnOpenAmount()
        ' Set before any query, because the controller's static methods read through
        ' DatabaseController's connection string.
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        ' The upper bound is exclusive, so nummer + 2 always stays within the range passed to the
        ' query below.
        Dim nummer = New Random().Next(100000000, 900000000)
        Dim klant As New Klant With {.Contactpersoon = "Openstaand " & nummer, .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
        Dim open = NieuweReservering(klant, nummer, Dag, Dag.AddDays(7), Nothing)
        ' Open amounts: open 500 - 200 = 300; betaald 500 - 500 = 0; later has no amount paid, so
        ' it is open too, but it arrives a day after Dag.
        open.TotaalInclusiefBtw = 500D : open.Betaald = 200D
        Dim betaald = NieuweReservering(klant, nummer + 1, Dag, Dag.AddDays(7), Nothing)
        betaald.TotaalInclusiefBtw = 500D : betaald.Betaald = 500D
        Dim later = NieuweReservering(klant, nummer + 2, Dag.AddDays(1), Dag.AddDays(8), Nothing)
        later.TotaalInclusiefBtw = 500D
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Reservering.Add(open) : uow.Reservering.Add(betaald) : uow.Reservering.Add(later)
            uow.Commit()
        End Using

        ' Numbers nummer to nummer + 2, arrivals from Dag to Dag, so all three rows pass the
        ' number bound and only the arrival and open-amount rules can drop them.
        Dim lijst = ReserveringLijstController.ReserveringenOpenstaand(nummer, nummer + 2, Dag, Dag)

        ' betaald falls out on its zero open amount and later on its arrival, so only open
        ' remains.
        Assert.Equal({nummer}, lijst.Select(Function(r) r.Reserveringnummer.Value).ToArray())
    End Sub

    ' Day by day from the day before the first arrival: free, arrival, occupied, the changeover day
    ' (one leaves, the next arrives) fully taken, occupied, departure, free.
    <Fact>
    Public Async Function AvailabilityBlocksTheChangeoverDayAndFreesTheLastDeparture() As Task
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Dim nummer = New Random().Next(100000000, 900000000)
        Dim klant As New Klant With {.Contactpersoon = "Beschikbaarheid " & nummer, .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
        Dim acc As New Accommodatie With {.Naam = "Beschikbaarheid " & nummer, .OnlineBeschikbaar = True}
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Accommodatie.Add(acc)
            ' The first commit gives acc its ID, which the reservation lines below need.
            uow.Commit()
            uow.Reservering.Add(NieuweReservering(klant, nummer, Dag, Dag.AddDays(3), acc.ID))
            ' The first stay runs from Dag to Dag+3 and the second from Dag+3 to Dag+5, so Dag+3
            ' is both a departure and an arrival.
            uow.Reservering.Add(NieuweReservering(klant, nummer + 1, Dag.AddDays(3), Dag.AddDays(5), acc.ID))
            uow.Commit()
        End Using

        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Dag-1 to Dag+6 is eight days, one for each expected value.
            Dim dagen = Await ReserveringLijstController.GetBeschikbaarheidAsync(New List(Of Accommodatie) From {acc}, Dag.AddDays(-1), Dag.AddDays(6), uow)
            ' Traced: Dag-1 gives 0, Dag 2, Dag+1 and Dag+2 3, Dag+3 3, Dag+4 3, Dag+5 1, Dag+6 0.
            Assert.Equal({0, 2, 3, 3, 3, 3, 1, 0}, dagen.Select(Function(d) d.Beschikbaar).ToArray())
        End Using
    End Function

    ' A method's total counts that reservation's payments by that method only; a negative method
    ' counts all of its payments.
    <Fact>
    Public Sub PaidByMethodSumsTheReservationsPaymentsOfThatMethod()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Dim nummer = New Random().Next(100000000, 900000000)
        Dim klant As New Klant With {.Contactpersoon = "Betaald " & nummer, .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
        Dim deze = NieuweReservering(klant, nummer, Dag, Dag.AddDays(7), Nothing)
        Dim andere = NieuweReservering(klant, nummer + 1, Dag, Dag.AddDays(7), Nothing)
        deze.Betaling.Add(New Betaling With {.Datum = Dag, .Bedrag = 100D, .Via = 1})
        deze.Betaling.Add(New Betaling With {.Datum = Dag, .Bedrag = 30D, .Via = 2})
        ' andere's 500 is also paid by method 1; it must not count towards deze's total.
        andere.Betaling.Add(New Betaling With {.Datum = Dag, .Bedrag = 500D, .Via = 1})
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Reservering.Add(deze) : uow.Reservering.Add(andere)
            uow.Commit()
        End Using
        ' Emptied before the lookups, so whatever it held before these payments were committed
        ' plays no part in them.
        ReserveringLijstController.AlleBetalingen = Nothing

        Assert.Equal(100D, ReserveringLijstController.BedragBetaaldViaBetaalwijze(1, deze.ID))
        ' Method 1 gives only deze's 100; -1 gives 100 + 30 = 130, and andere's 500 stays out in
        ' both.
        Assert.Equal(130D, ReserveringLijstController.BedragBetaaldViaBetaalwijze(-1, deze.ID))
    End Sub

    ' Only confirmed, invoiced and part-invoiced stays go into the tourist-tax declaration; an
    ' unconfirmed reservation and a cancellation on other accommodations give no rows.
    <Fact>
    Public Sub TouristTaxDeclarationCountsOnlyConfirmedAndInvoicedStays()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Dim nummer = New Random().Next(100000000, 900000000)
        ' An arrival year that none of the other tests use, so the declaration for that year holds
        ' few other rows.
        Dim aankomst As New Date(2046, 3, 10)
        Dim klant As New Klant With {.Contactpersoon = "Toeristenbelasting " & nummer, .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
        Dim statussen = {ReserveringStatus.Factuur, ReserveringStatus.Reservering, ReserveringStatus.Annulering}
        ' One unit per status, so each status's row in the declaration can be told apart by its
        ' unit.
        Dim accs = statussen.Select(Function(s) New Accommodatie With {.Naam = $"Toeristenbelasting {s} {nummer}", .Slaapplaatsen = 4}).ToList()
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            accs.ForEach(Sub(a) uow.Accommodatie.Add(a))
            uow.Commit()
            For i = 0 To statussen.Length - 1
                Dim r = NieuweReservering(klant, nummer + i, aankomst, aankomst.AddDays(7), accs(i).ID)
                r.Status = statussen(i)
                uow.Reservering.Add(r)
            Next
            uow.Commit()
        End Using

        Dim rijen = ReserveringLijstController.AangifteToeristenbelasting(2046, 365, "")

        ' The declaration lists every stay of the year, so the rows are narrowed to this test's
        ' units; only accs(0), the invoiced stay, should be left.
        Assert.Equal({accs(0).ID}, rijen.Where(Function(o) accs.Any(Function(a) a.ID = o.Acc)).Select(Function(o) o.Acc).ToArray())
    End Sub

    ' Re-allocation (frmReserveringenHerindelenSelectie) takes the stays of a group by arrival and
    ' puts each on the first unit by name whose nights are all free: the first two overlap, so the
    ' second goes to B (on the day the first left B); the third arrives on A the day the second
    ' left it. Within two years: the availability stops there.
    <Fact>
    Public Sub ReallocationPutsEachStayOnTheFirstUnitWithItsNightsFree()
        UseTestDatabase()
        Dim nummer = New Random().Next(100000000, 900000000)
        ' Relative to today instead of Dag, so the stays fall within the availability the
        ' re-allocation reads.
        Dim dag = Date.Today.AddMonths(3)
        Dim klant As New Klant With {.Contactpersoon = "Herindelen " & nummer, .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
        Dim groep As New ReserveringGroep With {.Naam = "Herindelen " & nummer}
        Dim a As New Accommodatie With {.Naam = $"Herindelen A {nummer}", .OnlineBeschikbaar = True}
        Dim b As New Accommodatie With {.Naam = $"Herindelen B {nummer}", .OnlineBeschikbaar = True}
        Dim stays As Reservering()
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.ReserveringGroep.Add(groep)
            ' The group is committed first for its ID, which A and B need before they are saved.
            uow.Commit()
            a.ReserveringGroepID = groep.ID : b.ReserveringGroepID = groep.ID
            uow.Accommodatie.Add(a) : uow.Accommodatie.Add(b)
            uow.Commit()
            ' The stays start on B, A, B, the reverse of the expected A, B, A, so the assertion
            ' only passes if every stay was moved.
            stays = {NieuweReservering(klant, nummer, dag, dag.AddDays(4), b.ID), NieuweReservering(klant, nummer + 1, dag.AddDays(2), dag.AddDays(6), a.ID), NieuweReservering(klant, nummer + 2, dag.AddDays(6), dag.AddDays(9), b.ID)}
            For Each r In stays
                uow.Reservering.Add(r)
            Next
            uow.Commit()
        End Using
        ' Called after the commit so the unit list the re-allocation works from includes A and B.
        AccommodatieLijstController.InstanceGet().Notify(Nothing, CrudActie.Alle)

        ' The range runs from the day before the first arrival to 30 days on, which covers all
        ' three stays.
        ReserveringLijstController.InstanceGet().ReserveringenHerindelen(dag.AddDays(-1), dag.AddDays(30), groep.ID)

        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim ids = stays.Select(Function(r) r.ID).ToList()
            ' ToList comes before OrderBy because IndexOf on a local list cannot be run by the
            ' database; ordering by position in ids lines the units up with the stays, one line
            ' each.
            Dim units = uow.ReserveringRegel.FindAll().Where(Function(rr) ids.Contains(rr.Reservering)).ToList().OrderBy(Function(rr) ids.IndexOf(rr.Reservering)).Select(Function(rr) rr.Accommodatie.Value).ToArray()
            Assert.Equal({a.ID, b.ID, a.ID}, units)
        End Using
    End Sub

    ' frmMain and frmImport reload the whole list with Notify(Nothing, CrudActie.Alle).
    <Fact>
    Public Sub NotifyOfTheWholeListNeedsNoItem()
        UseTestDatabase()
        ' Record.Exception returns Nothing when the call throws nothing, so the test fails only if
        ' Notify throws.
        Assert.Null(Record.Exception(Sub() ReserveringLijstController.InstanceGet().Notify(Nothing, CrudActie.Alle)))
    End Sub

    ' SnelStartSync, the Exact and Cash exports take the invoices to book from here: a new invoice
    ' not booked yet is listed, a reservation that is no invoice is not.
    <Fact>
    Public Sub AnInvoiceNotBookedYetIsListedForTheBookkeepingExport()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Dim nummer = New Random().Next(100000000, 900000000)
        Dim klant As New Klant With {.Contactpersoon = "Boekhouding " & nummer, .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
        Dim factuur = NieuweReservering(klant, nummer, Dag, Dag.AddDays(7), Nothing)
        ' Only factuur is made an invoice, with a number and date; reservering keeps the confirmed
        ' status.
        factuur.Status = ReserveringStatus.Factuur : factuur.Factuurnummer = nummer : factuur.Factuurdatum = Dag
        Dim reservering = NieuweReservering(klant, nummer + 1, Dag, Dag.AddDays(7), Nothing)
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Reservering.Add(factuur) : uow.Reservering.Add(reservering)
            uow.Commit()
        End Using

        ' Checked by ID with Contains, because other invoices not yet booked may be listed as
        ' well.
        Dim ids = ReserveringLijstController.AlleFacturenEnAnnuleringen(Date.Now, Nothing).Select(Function(r) r.ID).ToList()

        Assert.Contains(factuur.ID, ids)
        Assert.DoesNotContain(reservering.ID, ids)
    End Sub
End Class
