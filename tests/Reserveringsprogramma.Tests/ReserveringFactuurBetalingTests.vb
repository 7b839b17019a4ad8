Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Moq
Imports SqlServerStandIn
Imports Unity
Imports Xunit

' The reservation screen's jobs after the booking (invoice, cancellation, payment and refund, the
' unit's list, a save over another's change) through 030's controllers in the program's own container
' on garrofen_test, as frmReservering, frmBetaling and frmRefund call them.
Public Class ReserveringFactuurBetalingTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        LeegEenhedenLijst()
    End Sub

    ' Empties the unit lists read here, so later tests read what they store.
    Friend Shared Sub LeegEenhedenLijst()
        For Each veld In {"varCache", "varCacheObjects"}
            GetType(AccommodatieLijstController).GetField(veld, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        Next
    End Sub

    Public Sub New()
        Global.Reserveringsprogramma.StartContainer.Configure()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
    End Sub

    ' A unit of the plain group and a customer, both named naam, saved; the unit list is read anew.
    Friend Shared Function NieuweEenheidEnKlant(naam As String) As (Accommodatie As Accommodatie, Klant As Klant)
        Dim accommodatie As New Accommodatie With {.Naam = naam, .ReserveringGroepID = 2, .OnlineBeschikbaar = True}
        Dim klant As New Klant With {.Contactpersoon = naam, .Land = 136, .Taal = 1}
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Accommodatie.Add(accommodatie)
            uow.Klant.Add(klant)
            uow.Commit()
        End Using
        AccommodatieLijstController.InstanceGet().Notify(Nothing, CrudActie.None)
        Return (accommodatie, klant)
    End Function

    ' A saved week on a unit of its own at 700, for a customer of its own.
    Friend Shared Function NieuweReservering(rbc As ReserveringBeheerController, Optional ByRef accommodatieId As Integer = 0) As Integer
        Dim naam = "FB " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim nieuw = NieuweEenheidEnKlant(naam)
        Dim accommodatie = nieuw.Accommodatie, klant = nieuw.Klant
        accommodatieId = accommodatie.ID
        rbc.Create()
        rbc.WijzigAccommodatie(rbc.AddReserveringRegel(RegelSoort.Accommodatie), accommodatie.ID)
        rbc.WijzigAankomstDatum(#9/3/2030#)
        rbc.WijzigVertrekDatum(#9/10/2030#)
        ' No price list here: the rent is typed on the unit's line.
        rbc.WijzigEenheidPrijs(rbc.Reservering.ReserveringRegel.FindIndex(Function(r) r.Accommodatie.Equals(accommodatie.ID)), 700D)
        rbc.WijzigKlant(klant, False)
        rbc.Update(UpdateCheckAction.None, False, True, False)
        Return rbc.Reservering.ID
    End Function

    <Fact>
    Public Sub AnInvoiceGetsTheInvoicedStatusItsNumberAndItsReport()
        Using rbc As New ReserveringBeheerController()
            Dim id = NieuweReservering(rbc)
            rbc.MaakFactuur(Date.Now)
            rbc.Update(UpdateCheckAction.None, False, True, False)
            ' Factuur > Afdrukvoorbeeld: the invoice layout's report (FactuurReport reads its resources).
            Using rapport = rbc.GetReport(ReserveringStatus.Factuur, 3, "nl")
                Assert.IsType(Of FactuurReport)(rapport)
            End Using
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim opgeslagen = uow.Reservering.FindById(id)
                Assert.Equal(CInt(ReserveringStatus.Factuur), opgeslagen.Status)
                Assert.True(opgeslagen.Factuurnummer.HasValue)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ACancelledInvoiceIsSavedWithItsCancellationBookingCarryingTheReason()
        Using rbc As New ReserveringBeheerController()
            Dim id = NieuweReservering(rbc)
            rbc.MaakFactuur(Date.Now)
            rbc.Update(UpdateCheckAction.None, False, True, False)
            ' Annulering > Opslaan: frmBeforeCancellation's lines and reason.
            rbc.MaakAnnulering(Date.Now, 0D, rbc.CalculateCancellation(False, 0D).Lines, Nothing, Nothing, "Ziekte")
            rbc.Update(UpdateCheckAction.None, False, True, False)
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Assert.Equal(CInt(ReserveringStatus.GeannuleerdeFactuur), uow.Reservering.FindById(id).Status)
                Dim annulering = uow.Reservering.FindWhere(Function(r) r.BronReserveringID = id).Single()
                Assert.Equal(CInt(ReserveringStatus.Annulering), annulering.Status)
                Assert.Equal("Ziekte", annulering.CancellationReason)
                Assert.Equal(-700D, annulering.TotaalInclusiefBtw.Value)
                ' The credit has a booking number of its own, so the cancelled invoice is saved again.
                Assert.NotEqual(rbc.Reservering.Reserveringnummer, annulering.Reserveringnummer)
            End Using
            rbc.Update(UpdateCheckAction.None, False, True, False)
        End Using
    End Sub

    ' Annulering of a paid invoice, then "Annulering herberekenen" on its credit: the pair that settles the credit
    ' against the invoice, so the two open amounts net to what the guest gets back (150 of the 150 paid). In the
    ' program's culture (nl-NL), as its start sets it.
    <Fact>
    Public Sub ACancelledPaidInvoiceAndItsCreditAreSettledAndStaySoWhenRecalculated()
        Dim cultuur = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("nl-NL")
        Try
            Using rbc As New ReserveringBeheerController()
                Dim id = NieuweReservering(rbc)
                rbc.MaakFactuur(Date.Now)
                rbc.WijzigBetaling(rbc.AddBetaling(), Date.Today, 1, Nothing, 150D, "overboeking")
                rbc.Update(UpdateCheckAction.None, False, True, False)
                rbc.MaakAnnulering(Date.Now, 0D, rbc.CalculateCancellation(False, 0D).Lines, Nothing, Nothing, "Ziekte")
                Dim creditId = rbc.Update(UpdateCheckAction.None, False, True, False).Item2.ID
                For herberekend = 0 To 1
                    Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                        Dim bron = uow.Reservering.FindById(id), credit = uow.Reservering.FindById(creditId)
                        Dim verrekening = uow.Betaling.FindWhere(Function(b) b.BetalingVanReservering = creditId).Single()
                        Assert.Equal({-700D, id, 3}, {verrekening.Bedrag, verrekening.BetaaldViaReservering.Value, verrekening.Via})
                        Assert.Equal(700D, uow.Betaling.FindWhere(Function(b) b.BetalingVanReservering = id AndAlso b.BetaaldViaReservering = creditId).Single().Bedrag)
                        Assert.Equal({850D, -700D}, {bron.Betaald.Value, credit.Betaald.Value})
                        Assert.Equal(-150D, bron.Openstaand + credit.Openstaand)
                    End Using
                    If herberekend = 0 Then
                        Using herberekenen As New ReserveringBeheerController()
                            herberekenen.Read(creditId)
                            ' frmBeforeCancellation's preview: paid is the 150 paid on the invoice, not its settlement with
                            ' the credit, so it shows the 150 to pay back that the recalculation books.
                            Dim voorbeeld = herberekenen.CalculateCancellation(True, 0D)
                            Assert.Equal({150D, -150D}, {voorbeeld.Payed, voorbeeld.Total})
                            herberekenen.HerberekenAnnulering(id, creditId, 0D, voorbeeld.Lines)
                        End Using
                    End If
                Next
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultuur
        End Try
    End Sub

    ' frmVerzamelfactuur: a booking that carries commission on a collective invoice, which has only product
    ' lines and so no base of its own for a commission percentage; the booking keeps its commission.
    <Fact>
    Public Sub ACollectiveInvoiceOfABookingWithCommissionGetsItsTotalAndIsSaved()
        Dim id, klantId As Integer
        Using rbc As New ReserveringBeheerController()
            id = NieuweReservering(rbc)
            rbc.WijzigProvisiePercentage(15D)
            rbc.Update(UpdateCheckAction.None, False, True, False)
            klantId = rbc.Reservering.KlantID
        End Using
        Using verzamel As New VerzamelfactuurController()
            verzamel.Create()
            verzamel.WijzigKlant(klantId, True)
            verzamel.AddReservations({ReserveringLijstController.FetchByID(id)}.ToList())
            Assert.Equal(700D, verzamel.Factuur.TotaalInclusiefBtw.Value)
            verzamel.Update()
        End Using
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim boeking = uow.Reservering.FindById(id)
            Assert.Equal(CInt(ReserveringStatus.Factuur), boeking.Status)
            Assert.Equal(105D, boeking.ProvisieBedrag.Value)
            Dim factuur = uow.Reservering.FindById(boeking.VerzamelFactuurID.Value)
            Assert.Equal(CInt(ReserveringStatus.Verzamelfactuur), factuur.Status)
            Assert.Equal(700D, factuur.TotaalInclusiefBtw.Value)
            Assert.Null(factuur.ProvisieBedrag)
        End Using
    End Sub

    <Fact>
    Public Sub APaymentAndTheRefundOfAnOnlinePaymentAreBookedOnTheReservation()
        Dim instellingen As Tuple(Of Integer?, Boolean)
        Using uow As New UnitOfWork(MariaDbSetup.ConnectionString("garrofen_test"))
            Dim i = uow.Instelling.FindAll().First()
            instellingen = Tuple.Create(i.OnlineBetalenBetaalwijze, i.OnlineBetalenDirectInBoekhouding)
        End Using
        Dim id As Integer
        Try
            Using rbc As New ReserveringBeheerController()
                id = NieuweReservering(rbc)
                ' frmBetaling: a payment of 200 by bank.
                Dim index = rbc.AddBetaling()
                rbc.WijzigBetaling(index, Date.Today, 1, Nothing, 200D, "overboeking")
                rbc.Update(UpdateCheckAction.None, False, True, False)
                Assert.Equal(200D, rbc.Reservering.Betaald.Value)

                ' frmRefund: the provider refunded 50, the refund is recorded and completed. The provider
                ' answers as the online payment provider does; its payments go straight into the books.
                Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                    Dim i = uow.Instelling.FindAll().First()
                    i.OnlineBetalenBetaalwijze = 1 : i.OnlineBetalenDirectInBoekhouding = True
                    uow.Commit()
                End Using
                Dim refund As New PaymentResult With {.PaymentID = "re_" & id, .Success = True, .Amount = -50D, .Method = "Refund", .DatePayed = Date.Today}
                Dim provider As New Mock(Of IPaymentProvider)()
                provider.Setup(Function(p) p.GetPaymentInfo(It.IsAny(Of String)(), refund.PaymentID)).ReturnsAsync(refund)
                Dim providers As New Mock(Of ICreatePaymentProvider)()
                providers.Setup(Function(c) c.Create(It.IsAny(Of PaymentProvider)())).Returns(provider.Object)
                Garrofen.Shared.Container.RootContainer.RegisterInstance(providers.Object)
                rbc.AddStartRefund(refund, id, "1", "")
                Garrofen.Shared.Container.RootContainer.Resolve(Of IReservationController)().CompletePayment(refund.PaymentID, False, False).Wait()
            End Using
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim betalingen = uow.Betaling.FindWhere(Function(b) b.BetalingVanReservering = id).ToList()
                Assert.Equal({200D, -50D}, betalingen.OrderByDescending(Function(b) b.Bedrag).Select(Function(b) b.Bedrag))
                Assert.Equal("Online via Refund: re_" & id, betalingen.Single(Function(b) b.Bedrag < 0).Referentie)
                Assert.Equal(150D, uow.Reservering.FindById(id).Betaald.Value)
                Assert.True(uow.ReserveringPaymentStatus.FindWhere(Function(p) p.PaymentId = "re_" & id).Single().Success)
            End Using
        Finally
            Using uow As New UnitOfWork(MariaDbSetup.ConnectionString("garrofen_test"))
                Dim i = uow.Instelling.FindAll().First()
                i.OnlineBetalenBetaalwijze = instellingen.Item1 : i.OnlineBetalenDirectInBoekhouding = instellingen.Item2
                uow.Commit()
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub TheUnitsListFindsAReservationWithoutPayments()
        Using rbc As New ReserveringBeheerController()
            Dim accommodatieId As Integer
            Dim id = NieuweReservering(rbc, accommodatieId)
            Dim lijst = ReserveringLijstController.ReserveringenVoorAccommodatie(accommodatieId, 2030)
            Dim rij = lijst.Single(Function(r) r.ID = id)
            Assert.Equal(0D, rij.Betaald)
            Assert.Equal(700D, rij.Openstaand)
        End Using
    End Sub

    <Fact>
    Public Sub ASaveOverAnotherUsersChangeAsksTheScreenAndIsNotMadeWhenItCancels()
        Using rbc As New ReserveringBeheerController()
            Dim id = NieuweReservering(rbc)
            Using ander As New ReserveringBeheerController()
                ander.Read(id)
                ander.WijzigEigenKenmerk("ander")
                ander.Update(UpdateCheckAction.None, False, True, False)
            End Using
            Dim gevraagd = 0
            ' frmReservering's handler opens the audit viewer; Annuleren keeps Cancel.
            AddHandler rbc.ReserveringIsAlGewijzigd, Sub(s, e) gevraagd += 1
            rbc.WijzigAantalVolwassen(3)
            rbc.Update(UpdateCheckAction.None, False, True, False)
            Assert.Equal(1, gevraagd)
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim opgeslagen = uow.Reservering.FindById(id)
                Assert.Equal("ander", opgeslagen.EigenKenmerk)
                Assert.NotEqual(3, opgeslagen.Volwassen)
            End Using
        End Using
    End Sub

    ' The booking's own lines as the screen fills them: a unit of an owner brings that owner's
    ' commission, a cost brings its description in the customer's language.
    <Fact>
    Public Sub AUnitOfAnOwnerAndACostGiveTheBookingTheOwnersCommissionAndTheCostsDescription()
        Dim naam = "FB " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim eigenaar As New Klant With {.Contactpersoon = naam, .Land = 136, .Taal = 1, .KlantType = KlantType.Eigenaar, .Provisie = 17.5D}
        Dim kosten As New ExtraKosten With {.Code = naam, .PrijsInclusiefBtw = 75D, .BtwPercentage = 3}
        Dim accommodatie As Accommodatie
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Klant.Add(eigenaar)
            uow.ExtraKosten.Add(kosten)
            uow.Commit()
            accommodatie = New Accommodatie With {.Naam = naam, .ReserveringGroepID = 2, .OnlineBeschikbaar = True, .Eigenaar = eigenaar.ID}
            uow.Accommodatie.Add(accommodatie)
            uow.ExtraKostenLand.Add(New ExtraKostenLand With {.ExtraKosten = kosten.ID, .Land = 1, .Omschrijving = "Schoonmaak " & naam})
            uow.Commit()
        End Using
        AccommodatieLijstController.InstanceGet().Notify(Nothing, CrudActie.None)
        Using rbc As New ReserveringBeheerController()
            rbc.Create()
            rbc.WijzigAccommodatie(rbc.AddReserveringRegel(RegelSoort.Accommodatie), accommodatie.ID)
            Assert.Equal(17.5D, rbc.Reservering.ProvisiePercentage.Value)
            rbc.WijzigKlant(eigenaar, False)
            Dim regel = rbc.AddReserveringRegel(RegelSoort.Kosten)
            rbc.WijzigCode(regel, kosten.ID)
            Assert.Equal("Schoonmaak " & naam, rbc.Reservering.ReserveringRegel(regel).Omschrijving)
        End Using
    End Sub
End Class
