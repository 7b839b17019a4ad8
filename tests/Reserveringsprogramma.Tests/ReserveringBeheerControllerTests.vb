Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Accommodations.Services
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Moq
Imports Xunit

' Jobs and rules of 030's reservation controller on garrofen_test (seed: Chalet 1), with the
' business controllers it asks for settings, costs, customers and units stood in by mocks.
Public Class ReserveringBeheerControllerTests
    Implements IDisposable
    ' The mocked controllers answer with empty lists where the controller asks for lists.
    Private Class LegeLijstenProvider
        Inherits LookupOrFallbackDefaultValueProvider
        Public Sub New()
            For Each soort In {GetType(List(Of )), GetType(IList(Of )), GetType(IEnumerable(Of ))}
                Register(soort, Function(t, m) Activator.CreateInstance(GetType(List(Of )).MakeGenericType(t.GetGenericArguments())))
            Next
        End Sub
    End Class
    Private Shared ReadOnly LegeLijsten As New LegeLijstenProvider()

    Private ReadOnly _kosten As New List(Of ExtraKosten)
    Private ReadOnly _klanten As New List(Of Klant)
    Private ReadOnly _arrangementen As New List(Of Arrangement)

    Private Function NieuweController() As ReserveringBeheerController
        UseTestDatabase()
        Dim volgendNummer, volgendFactuur As Integer
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            volgendNummer = uow.Instelling.FindAll().First().VolgendReserveringnummer
            While uow.Reservering.FindWhere(Function(r) r.Reserveringnummer = volgendNummer).Any()
                volgendNummer += 1
            End While
            volgendFactuur = uow.Instelling.FindAll().First().VolgendFactuurnummer
            While uow.Reservering.FindWhere(Function(r) r.Factuurnummer = volgendFactuur).Any()
                volgendFactuur += 1
            End While
        End Using
        Dim settings As New Mock(Of ISettingsController)()
        settings.Setup(Function(s) s.GetSettings()).Returns(New Instelling With {.PrijzenInclusiefBtw = True, .BtwPercentageAccommodaties = 1, .VolgendReserveringnummer = volgendNummer, .VolgendFactuurnummer = volgendFactuur, .BtwPlichtig = True})
        settings.Setup(Function(s) s.GetSettingsOnline()).Returns(New InstellingenOnline With {.TijdZone = "Europe/Amsterdam"})
        Dim costs As New Mock(Of ICostsController)() With {.DefaultValueProvider = LegeLijsten}
        costs.Setup(Function(c) c.FetchAll()).Returns(_kosten)
        Dim customers As New Mock(Of ICustomerController)() With {.DefaultValueProvider = LegeLijsten}
        customers.Setup(Function(c) c.FetchByID(It.IsAny(Of Integer)())).Returns(Function(id As Integer) _klanten.FirstOrDefault(Function(k) k.ID = id))
        Dim accommodaties As New Mock(Of IAccommodationController)() With {.DefaultValueProvider = LegeLijsten}
        accommodaties.Setup(Function(a) a.GetByIds(It.IsAny(Of Integer())(), It.IsAny(Of Boolean?)(), It.IsAny(Of Boolean)())).Returns(
            Function(ids As Integer(), o As Boolean?, p As Boolean)
                Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                    Return uow.Accommodatie.FindWhere(Function(a) ids.Contains(a.ID)).ToList()
                End Using
            End Function)
        Dim arrangementen As New Mock(Of IArrangementController)() With {.DefaultValueProvider = LegeLijsten}
        arrangementen.Setup(Function(a) a.GetArrangementByID(It.IsAny(Of Integer)())).Returns(Function(id As Integer) _arrangementen.FirstOrDefault(Function(x) x.ID = id))
        Return New ReserveringBeheerController(New UnitOfWork(DatabaseController.ConnectionStringEF), accommodaties.Object,
            New Mock(Of IActionController)() With {.DefaultValueProvider = LegeLijsten}.Object,
            New Mock(Of IVatController)() With {.DefaultValueProvider = LegeLijsten}.Object, costs.Object, customers.Object,
            New Mock(Of IPriceController)() With {.DefaultValueProvider = LegeLijsten}.Object,
            New Mock(Of IBookkeepingController)() With {.DefaultValueProvider = LegeLijsten}.Object, settings.Object,
            New Mock(Of IRateplanController)() With {.DefaultValueProvider = LegeLijsten}.Object,
            New Mock(Of IUpdateChannelsHelper)() With {.DefaultValueProvider = LegeLijsten}.Object,
            arrangementen.Object,
            New Mock(Of ISleepPlaceService)() With {.DefaultValueProvider = LegeLijsten}.Object,
            New Mock(Of IReservationController)() With {.DefaultValueProvider = LegeLijsten}.Object,
            New Mock(Of ICalculatePrice)() With {.DefaultValueProvider = LegeLijsten}.Object)
    End Function

    ''' <summary>
    ''' A new reservation for Chalet 1 and a stored customer, as 012's reservation screen makes it.
    ''' </summary>
    Private Sub MaakReservering(rbc As ReserveringBeheerController, aankomst As Date, nachten As Integer, Optional accommodatie As Integer = 1)
        rbc.Create()
        rbc.WijzigAankomstDatum(aankomst)
        rbc.WijzigVertrekDatum(aankomst.AddDays(nachten))
        rbc.AddAccommodatie(accommodatie, True, Nothing, Nothing, False)
        rbc.WijzigAantalVolwassen(2)
        Dim klant As New Klant With {.Contactpersoon = "Test RBC", .Land = 136, .Taal = 1}
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Klant.Add(klant)
            uow.Commit()
        End Using
        _klanten.Add(klant)
        rbc.WijzigKlant(klant, False)
    End Sub

    ' A cost stored, as the costs screen saves it, and offered by the mocked costs controller.
    Private Sub BewaarKosten(kosten As ExtraKosten)
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.ExtraKosten.Add(kosten)
            uow.Commit()
        End Using
        _kosten.Add(kosten)
    End Sub

    ' Every run books weeks of its own, two weeks after the last departure stored so far.
    Private Function VrijeWeek() As Date
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim laatste = uow.Reservering.FindAll().Select(Function(r) CType(r.Vertrekdatum, Date?)).Max()
            Return If(laatste > #1/5/2030#, laatste.Value.Date, #1/5/2030#).AddDays(14)
        End Using
    End Function

    ' The controller fills AccommodatieLijstController's shared unit lists; they are emptied
    ' again so later tests read the units they store themselves.
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each veld In {"varCache", "varCacheObjects"}
            GetType(AccommodatieLijstController).GetField(veld, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        Next
    End Sub

    <Fact>
    Public Sub ACostPerPersonPerNightIsCountedOverTheStayTotalledAndSaved()
        Dim kosten As New ExtraKosten With {.Code = "T" & Guid.NewGuid().ToString("N").Substring(0, 8), .PrijsSoort = PrijsSoort.PerPesoonPerDag, .PrijsInclusiefBtw = 2.5D, .BtwPercentage = 3}
        Using rbc = NieuweController()
            BewaarKosten(kosten)
            MaakReservering(rbc, VrijeWeek(), 3)
            Dim regel = rbc.AddReserveringRegel(RegelSoort.Kosten)
            rbc.WijzigCode(regel, kosten)

            ' Two persons for three nights: quantity 2, term 3, 15.00 on top of the unit's rent.
            Assert.Equal(2D, rbc.Reservering.ReserveringRegel(regel).Aantal)
            Assert.Equal(3D, rbc.Reservering.ReserveringRegel(regel).AantalNachten)
            Dim huur = rbc.Reservering.ReserveringRegel.Where(Function(r) r.RegelSoort = RegelSoort.Accommodatie).Sum(Function(r) r.PrijsInclusief)
            Assert.Equal(huur + 15D, rbc.Reservering.TotaalInclusiefBtw.Value)

            rbc.Update(UpdateCheckAction.None, False, True, False)
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim opgeslagen = uow.Reservering.FindById(rbc.Reservering.ID)
                Assert.Equal(huur + 15D, opgeslagen.TotaalInclusiefBtw.Value)
                Assert.Equal(rbc.Reservering.KlantID, opgeslagen.KlantID)
            End Using
        End Using
    End Sub

    ' As a channel import does: one controller books two stays one after the other, a cost line
    ' (no unit) before the unit's line and a traveller placed in the unit.
    <Fact>
    Public Sub OneControllerSavesTwoBookingsWithTravellersInTheUnitUnderNumbersOfTheirOwn()
        Dim kosten As New ExtraKosten With {.Code = "T" & Guid.NewGuid().ToString("N").Substring(0, 8), .PrijsSoort = PrijsSoort.PerPesoonPerDag, .PrijsInclusiefBtw = 2.5D, .BtwPercentage = 3}
        Dim nummers As New List(Of Integer?)
        Using rbc = NieuweController()
            BewaarKosten(kosten)
            Dim week = VrijeWeek()
            For Each aankomst In {week, week.AddDays(14)}
                rbc.Create()
                rbc.WijzigAankomstDatum(aankomst)
                rbc.WijzigVertrekDatum(aankomst.AddDays(3))
                rbc.WijzigAantalVolwassen(2)
                rbc.WijzigCode(rbc.AddReserveringRegel(RegelSoort.Kosten), kosten)
                rbc.AddAccommodatie(1, True, Nothing, Nothing, False)
                Dim klant As New Klant With {.Contactpersoon = "Test RBC import", .Land = 136, .Taal = 1}
                Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                    uow.Klant.Add(klant)
                    uow.Commit()
                End Using
                _klanten.Add(klant)
                rbc.WijzigKlant(klant, False)
                rbc.AddReiziger("Gast", Nothing, "", "", "", "", "", 136, "", "", 1)
                rbc.Update(UpdateCheckAction.None, False, True, False)
                nummers.Add(rbc.Reservering.Reserveringnummer)
            Next
        End Using
        Assert.NotEqual(nummers(0), nummers(1))
    End Sub

    <Fact>
    Public Sub ASecondStayInTheSameUnitOverlappingTheFirstIsRefused()
        Dim week As Date
        Using eerste = NieuweController()
            week = VrijeWeek()
            MaakReservering(eerste, week, 7)
            eerste.Update(UpdateCheckAction.None, False, True, False)
        End Using
        Using tweede = NieuweController()
            MaakReservering(tweede, week.AddDays(3), 7)
            Assert.Throws(Of ReserveringDatumRangeException)(Sub() tweede.Update(UpdateCheckAction.None, False, True, False))
        End Using
    End Sub

    ' 012's reservation import saves reservation after reservation through one controller: each
    ' new one takes the number after the one saved before it.
    <Fact>
    Public Sub ReservationsSavedInTurnByOneControllerAreNumberedInTurn()
        Using rbc = NieuweController()
            Dim week = VrijeWeek()
            MaakReservering(rbc, week, 3)
            rbc.Update(UpdateCheckAction.None, False, True, False)
            Dim eerste = rbc.Reservering.Reserveringnummer.Value
            MaakReservering(rbc, week.AddDays(7), 3)
            rbc.Update(UpdateCheckAction.None, False, True, False)

            Assert.Equal(eerste + 1, rbc.Reservering.Reserveringnummer.Value)
        End Using
    End Sub

    ' The planning board's drop on another unit: the stored reservation is read again and moved
    ' on its own days (frmReservering.ChangeAccommodatie), then saved.
    <Fact>
    Public Sub AStayDroppedOnAnotherUnitIsSavedOnThatUnitOnItsOwnDays()
        Dim week As Date
        Dim id As Integer
        Dim units = Enumerable.Range(0, 2).Select(Function(i) New Accommodatie With {.Naam = "Test verplaatsen " & Guid.NewGuid().ToString("N").Substring(0, 6), .Adres = "", .Postcode = "", .Plaats = "", .ParkID = 1, .LinkedAccommodations = ""}).ToList()
        Using eerste = NieuweController()
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                uow.Accommodatie.InsertAll(units)
                uow.Commit()
            End Using
            week = VrijeWeek()
            MaakReservering(eerste, week, 5, units(0).ID)
            eerste.Update(UpdateCheckAction.None, False, True, False)
            id = eerste.Reservering.ID
        End Using
        Dim ander = units(1)
        Using rbc = NieuweController()
            rbc.Read(id)
            rbc.MoveToAccommodation(units(0).ID, ander.ID, week, week.AddDays(5))
            rbc.Update(UpdateCheckAction.None, False, True, False)
        End Using
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim regels = uow.ReserveringRegel.FindWhere(Function(r) r.Reservering = id AndAlso r.Accommodatie.HasValue).ToList()
            Assert.NotEmpty(regels)
            Assert.All(regels, Sub(r) Assert.Equal(ander.ID, r.Accommodatie.Value))
            Dim opgeslagen = uow.Reservering.FindById(id)
            Assert.Equal(week, opgeslagen.Aankomstdatum)
            Assert.Equal(week.AddDays(5), opgeslagen.Vertrekdatum)
        End Using
    End Sub

    ' An arrangement with a cost applied to a unit of the reservation (AddArrangment, as the
    ' rate plan chooser and the arrangement list of the reservation screen apply it): its line
    ' is added beside the rent line with the cost as its sub line, priced per night at the
    ' arrangement's price and counted once in the total; a unit it does not include is refused.
    <Fact>
    Public Sub AnArrangementWithACostIsAddedBesideTheRentLineWithItsCostAsSubLine()
        Dim kosten As New ExtraKosten With {.Code = "A" & Guid.NewGuid().ToString("N").Substring(0, 8), .PrijsSoort = PrijsSoort.PerDag, .PrijsInclusiefBtw = 12.5D, .BtwPercentage = 3}
        Using rbc = NieuweController()
            BewaarKosten(kosten)
            Dim arrangement As New Arrangement With {.ID = 9026, .Naam = "Paasweek"}
            arrangement.ArrangementAccommodaties.Add(New ArrangementAccommodaties With {.Arrangement = 9026, .Accommodatie = 1})
            arrangement.ArrangementExtraKosten.Add(New ArrangementExtraKosten With {.Arrangement = 9026, .ExtraKosten = kosten.ID, .Prijs = 10D})
            arrangement.ArrangementLand.Add(New ArrangementLand With {.Arrangement = 9026, .Taal = 1, .Omschrijving = "Paasweek met ontbijt"})
            _arrangementen.Add(arrangement)
            MaakReservering(rbc, VrijeWeek(), 7)
            Dim huur = rbc.Reservering.TotaalInclusiefBtw.Value

            rbc.AddArrangment(New ArrangementAccommodatie(9026, 1))

            Dim regel = rbc.Reservering.ReserveringRegel.Single(Function(r) r.RegelSoort = RegelSoort.Arrangement AndAlso r.ArrangementID.GetValueOrDefault = 9026)
            Assert.Equal(1, regel.ArrangementAccommodatieID)
            Assert.Equal("Paasweek met ontbijt", regel.Omschrijving)
            Assert.Equal(kosten.ID, regel.SubRegels.Single().Extrakosten)
            Assert.Equal(70D, regel.SubRegels.Single().PrijsInclusief)
            Assert.Equal(huur + 70D, rbc.Reservering.TotaalInclusiefBtw.Value)
            Assert.Contains(rbc.Reservering.ReserveringRegel, Function(r) r.Accommodatie.GetValueOrDefault = 1 AndAlso r.Parent Is Nothing)

            ' Asked again for a unit it does not include, the arrangement is refused and stays.
            Dim fout = Assert.Throws(Of Exception)(Sub() rbc.AddArrangment(New ArrangementAccommodatie(9026, 2)))
            Assert.StartsWith("Geen arrangement gevonden", fout.Message)
            Assert.Single(rbc.Reservering.ReserveringRegel, Function(r) r.ArrangementID.GetValueOrDefault = 9026)
        End Using
    End Sub

    ' A unit whose linked unit (LinkedAccommodations, the accommodation editor's ticks) must be
    ' booked with it: the reservation gets the linked unit once, as a hidden line, also when it
    ' holds lines without a unit.
    <Fact>
    Public Sub ALinkedUnitIsBookedOnceBesideLinesWithoutAUnit()
        Using rbc = NieuweController()
            Dim naam = "L" & Guid.NewGuid().ToString("N").Substring(0, 8)
            Dim gekoppeld As New Accommodatie With {.Naam = naam & " B", .ReserveringGroepID = 2, .LinkedAccommodations = ""}
            Dim hoofd As New Accommodatie With {.Naam = naam & " A", .ReserveringGroepID = 2}
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                uow.Accommodatie.Add(gekoppeld)
                uow.Commit()
                hoofd.LinkedAccommodations = gekoppeld.ID.ToString()
                uow.Accommodatie.Add(hoofd)
                uow.Commit()
            End Using
            MaakReservering(rbc, VrijeWeek(), 3, hoofd.ID)
            rbc.AddReserveringRegel(RegelSoort.Tekst)

            rbc.WijzigAantalVolwassen(3)

            Dim regel = rbc.Reservering.ReserveringRegel.Single(Function(r) r.Accommodatie.GetValueOrDefault = gekoppeld.ID)
            Assert.True(regel.HideOnPrint)
        End Using
    End Sub

    ' Extra sales (frmExtraVerkoop, the reservation screen's new order): an order made from a
    ' saved reservation takes its unit at price 0 and a cost of its own, and is saved as an
    ' additional order beside the reservation it came from.
    <Fact>
    Public Sub AnOrderOfAReservationIsSavedAsAdditionalOrderBesideIt()
        Dim kosten As New ExtraKosten With {.Code = "O" & Guid.NewGuid().ToString("N").Substring(0, 8), .PrijsSoort = PrijsSoort.PerReservering, .PrijsInclusiefBtw = 7.5D, .BtwPercentage = 3}
        Dim bron As Integer
        Using rbc = NieuweController()
            BewaarKosten(kosten)
            MaakReservering(rbc, VrijeWeek(), 3)
            rbc.Update(UpdateCheckAction.None, False, True, False)
            bron = rbc.Reservering.ID
        End Using
        Using rbc = NieuweController()
            rbc.CreateOrderReservering(bron)
            rbc.WijzigCode(rbc.AddReserveringRegel(RegelSoort.Kosten), kosten)

            rbc.Update(UpdateCheckAction.None, False, True, False)

            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim order = uow.Reservering.FindById(rbc.Reservering.ID)
                Assert.Equal(bron, order.BronReserveringID)
                Assert.Equal(ReserveringStatus.AanvullendeOrder, CType(order.Status, ReserveringStatus))
                Assert.Equal(7.5D, order.TotaalInclusiefBtw.Value)
            End Using
        End Using
    End Sub

    ' frmReservering's confirmation and invoice buttons (MaakBevestiging, MaakFactuur, each saved):
    ' the statuses stored are the ones the invoice list of the report tree reads.
    <Fact>
    Public Sub AConfirmedAndInvoicedReservationIsListedAmongTheInvoices()
        Dim id As Integer
        Using rbc = NieuweController()
            MaakReservering(rbc, VrijeWeek(), 3)
            rbc.Update(UpdateCheckAction.None, True, True, False)
            rbc.MaakBevestiging(Date.Now)
            rbc.Update(UpdateCheckAction.None, True, True, False)
            id = rbc.Reservering.ID
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Assert.Equal(CInt(ReserveringStatus.Bevestiging), uow.Reservering.FindById(id).Status)
            End Using
            rbc.MaakFactuur(Date.Now)
            rbc.Update(UpdateCheckAction.None, True, True, False)
        End Using
        Dim lijst As New List(Of Integer)
        Dim placeholders As New Mock(Of ICreateReserveringPlaceholders)()
        placeholders.Setup(Function(p) p.CreatePlaceholdersByIds(It.IsAny(Of List(Of Integer))(), It.IsAny(Of Boolean)(), It.IsAny(Of Boolean)(), It.IsAny(Of Boolean)(), It.IsAny(Of Boolean)(), It.IsAny(Of Boolean)())).Returns(
            Function(ids As List(Of Integer), a As Boolean, b As Boolean, c As Boolean, d As Boolean, e As Boolean)
                lijst.AddRange(ids)
                Return New List(Of Garrofen.Business.Interfaces.Models.Reports.ReserveringPlaceholder)
            End Function)
        Dim handler As New Garrofen.Business.Handlers.Reports.GetAlleFacturenEnAnnuleringenRequestHandler(New UnitOfWork(DatabaseController.ConnectionStringEF), placeholders.Object)
        handler.Handle(New Garrofen.Business.Interfaces.Requests.GetAlleFacturenEnAnnuleringenRequest With {.FromdId = 0, .UntilId = Integer.MaxValue, .From = Date.Today.AddDays(-1), .Until = Date.Today.AddDays(1)})
        Assert.Contains(id, lijst)
    End Sub

    ' frmReservering's cancellation of an invoice (MaakAnnulering, saved): the invoice is stored as
    ' cancelled and the save makes the cancellation invoice the screen finds again to recalculate.
    <Fact>
    Public Sub ACancelledInvoiceGetsTheCancellationInvoiceItIsFoundBy()
        Using rbc = NieuweController()
            MaakReservering(rbc, VrijeWeek(), 3)
            rbc.Update(UpdateCheckAction.None, True, True, False)
            rbc.MaakFactuur(Date.Now)
            rbc.Update(UpdateCheckAction.None, True, True, False)
            Dim id = rbc.Reservering.ID
            rbc.MaakAnnulering(Date.Now, 100D, New List(Of CancellationLine), Nothing, Nothing, "Test annulering")
            rbc.Update(UpdateCheckAction.None, True, True, False)

            Dim annuleringId = rbc.GetCancellationId(id)
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Assert.Equal(CInt(ReserveringStatus.GeannuleerdeFactuur), uow.Reservering.FindById(id).Status)
                Dim annulering = uow.Reservering.FindById(annuleringId)
                Assert.Equal(CInt(ReserveringStatus.Annulering), annulering.Status)
                Assert.Equal(id, annulering.BronReserveringID.Value)
            End Using
        End Using
    End Sub
End Class
