/*
 * Integration tests that write rows straight into the test database through a UnitOfWork, commit
 * them, send a request through an IDispatcher resolved from a newly configured Unity container,
 * and then check what the handler returns or the rows it writes back. Dispatcher rebuilds the same
 * registrations on every call and lets a test replace single services with Moq mocks before the
 * dispatcher is resolved. Nothing here deletes the rows it adds, so each test makes its own names,
 * numbers or dates and narrows results to the rows it made. SeedGroup is a helper used by several
 * report tests to create a reservation group with accommodations, customers and booking lines.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared.Interfaces;
using ServiceStack.Caching;
using SqlServerStandIn;
using Unity;
using Unity.Lifetime;
using Xunit;

// Under Mono the test host crashed now and then (in mono_class_get_checked) when these handler
// tests ran beside the other database tests; the test classes run one after another.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Garrofen.Tests
{
    // Handlers as the program reaches them: through the Dispatcher, registered as in 032's
    // DIContainerConfiguration, data from the garrofen_test database (MariaDB).
    public class BusinessHandlerTests
    {
        /// <summary>
        /// Connection settings for every UnitOfWork and for the container; only ConnectionString
        /// gets a value, while Server and Database stay null.
        /// </summary>
        internal class Connection : IHaveConnectionString
        {
            public string ConnectionString { get; set; } = MariaDbSetup.ConnectionString("garrofen_test");
            public string Server { get; set; }
            public string Database { get; set; }
        }

        // The container as the programs configure it (016 frmSnelStartSync.New); register puts stand-ins over it.
        internal static IDispatcher Dispatcher(Action<IUnityContainer> register = null)
        {
            // A new container on every call, so neither registrations nor the cache are shared
            // between dispatchers; calls through one dispatcher do share its cache.
            var container = new UnityContainer();
            container.RegisterInstance<IHaveConnectionString>(new Connection());
            // ContainerControlledLifetimeManager keeps one MemoryCacheClient for the life of this
            // container.
            container.RegisterType<ICacheClient, MemoryCacheClient>(new ContainerControlledLifetimeManager());
            // The three configurations run in this order, data, then messaging, then business, and
            // each one receives the same container.
            foreach (IConfigureUnity part in new IConfigureUnity[] { new Data.DIContainerConfiguration(), new Messaging.DIContainerConfiguration(), new Business.DIContainerConfiguration() })
                part.Configure(container);
            // Invoked after the configurations so that its registrations of the same types replace
            // theirs; when register is null nothing is replaced.
            register?.Invoke(container);
            // Resolved last, so the dispatcher and whatever it builds see any replaced
            // registrations.
            return container.Resolve<IDispatcher>();
        }

        [Fact]
        public void ATourOperatorsCostTypeDecidesWhetherACostIsAlwaysAdded()
        {
            // Eight hex digits of a new Guid keep this run's cost codes and tour operator name
            // apart from rows that earlier runs left behind.
            var name = "TO " + Guid.NewGuid().ToString("N").Substring(0, 8);
            ExtraKosten removed, onTop, plain;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                // Takes the ID of whichever BtwPercentage row comes first; if the table is empty,
                // First throws InvalidOperationException.
                var btw = uow.BtwPercentage.FindAll().First().ID;
                // AltijdToevoegen is stored as true, false, true; the asserts expect false, true,
                // true, so the cost type flips the first two and keeps the third.
                removed = new ExtraKosten { Code = name + " schoonmaak", AltijdToevoegen = true, BtwPercentage = btw };
                onTop = new ExtraKosten { Code = name + " toeslag", AltijdToevoegen = false, BtwPercentage = btw };
                plain = new ExtraKosten { Code = name + " linnen", AltijdToevoegen = true, BtwPercentage = btw };
                uow.ExtraKosten.Add(removed);
                uow.ExtraKosten.Add(onTop);
                uow.ExtraKosten.Add(plain);
                // Committed first so that the three costs have IDs before the TouroperatorCosts
                // rows refer to them by CostID.
                uow.Commit();
                var to = new Touroperator { Naam = name };
                to.Costs.Add(new TouroperatorCosts { CostID = removed.ID, TourOperatorCostType = TourOperatorCostType.RemoveFromReservation });
                to.Costs.Add(new TouroperatorCosts { CostID = onTop.ID, TourOperatorCostType = TourOperatorCostType.AddOnTopOfRent });
                to.Costs.Add(new TouroperatorCosts { CostID = plain.ID, TourOperatorCostType = TourOperatorCostType.None });
                uow.Touroperator.Add(to);
                uow.Commit();
            }

            // The name is sent in upper case, so the handler is expected to find the tour operator
            // without an exact case match.
            var costs = Dispatcher()
                .DispatchWithResult(new FetchAllCostsRequest { Touroperator = name.ToUpper() });

            // Single also fails when a cost is missing from the result or is listed twice.
            Assert.False(costs.Single(k => k.ID == removed.ID).AltijdToevoegen);
            Assert.True(costs.Single(k => k.ID == onTop.ID).AltijdToevoegen);
            Assert.True(costs.Single(k => k.ID == plain.ID).AltijdToevoegen);
        }

        [Fact]
        public void BookedPeriodsLeaveOutCancelledBookingsAndMarkBlocksAndTheOwnersStays()
        {
            // acc is set inside the unit of work and read after it, when the requests are built.
            int acc;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var owner = new Klant { Contactpersoon = "Eigenaar", Land = 136, Taal = 1 };
                var guest = new Klant { Contactpersoon = "Gast", Land = 136, Taal = 1 };
                uow.Klant.Add(owner);
                uow.Klant.Add(guest);
                uow.Commit();
                // Eigenaar ties the accommodation to owner, which is what lets owner's own booking
                // come back as an owner stay.
                var accommodatie = new Accommodatie { Naam = "Chalet " + Guid.NewGuid().ToString("N").Substring(0, 8), ReserveringGroepID = 1, Eigenaar = owner.ID };
                uow.Accommodatie.Add(accommodatie);
                uow.Commit();
                acc = accommodatie.ID;
                var btw = uow.BtwPercentage.FindAll().First().ID;
                // Book adds a reservation and the line that ties it to this accommodation without
                // committing; the single Commit below writes all four bookings together with the
                // block.
                void Book(Klant klant, int from, int until, ReserveringStatus status)
                {
                    var r = new Reservering { Klant = klant, Aankomstdatum = new DateTime(2029, 7, from), Vertrekdatum = new DateTime(2029, 7, until), Status = (int)status };
                    uow.Reservering.Add(r);
                    uow.ReserveringRegel.Add(new ReserveringRegel { Reservering1 = r, Accommodatie = acc, Percentage = btw });
                }
                // Back-to-back guest stays from the 1st to the 8th and the 8th to the 10th, a
                // cancelled stay from the 10th to the 20th, an owner stay from the 20th to the
                // 25th and a block from the 25th to the 28th, all in July 2029.
                Book(guest, 1, 8, ReserveringStatus.Reservering);
                Book(guest, 8, 10, ReserveringStatus.Bevestiging);
                Book(guest, 10, 20, ReserveringStatus.Annulering);
                Book(owner, 20, 25, ReserveringStatus.Reservering);
                uow.AccommodatieBlokkering.Add(new AccommodatieBlokkering { Accommodatie = acc, Vanaf = new DateTime(2029, 7, 25), TotEnMet = new DateTime(2029, 7, 28) });
                uow.Commit();
            }
            var dispatcher = Dispatcher();
            // Both requests set GetOwnBookings so that the owner stay is returned; only
            // ConcatPeriods differs between them.
            GetBookedPeriodsRequest Request(bool concat) => new GetBookedPeriodsRequest
            {
                ObjectIds = new[] { acc }, From = new DateTime(2029, 7, 1), Until = new DateTime(2029, 8, 1), GetOwnBookings = true, ConcatPeriods = concat
            };

            var periods = dispatcher.DispatchWithResult(Request(false));
            var joined = dispatcher.DispatchWithResultAsync(Request(true)).Result;

            // Without joining, each stay comes back on its own and the cancelled 10–20 stay is
            // missing; the owner stay and the block carry their flags.
            Assert.Equal(new[] { "1-8", "8-10", "20-25 owner", "25-28 blocked" },
                periods.Select(p => p.Arrival.Day + "-" + p.Departure.Day + (p.IsOwner ? " owner" : "") + (p.IsBlocked ? " blocked" : "")));
            // With joining, 1–8 and 8–10 share a day and merge into 1–10, while 20–25 and 25–28
            // also touch but are expected to stay apart.
            Assert.Equal(new[] { "1-10", "20-25", "25-28" }, joined.Select(p => p.Arrival.Day + "-" + p.Departure.Day));
        }

        [Fact]
        public void AShortStayIsNoArrivalWhenTheNightsUpToItsMinimumAreBooked()
        {
            int acc;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var klant = new Klant { Contactpersoon = "Gast", Land = 136, Taal = 1 };
                var accommodatie = new Accommodatie { Naam = "Chalet " + Guid.NewGuid().ToString("N").Substring(0, 8), ReserveringGroepID = 1 };
                var prijs = new Prijs { Naam = "Zomer", Vanaf = new DateTime(2032, 8, 1), Tot = new DateTime(2032, 9, 1) };
                uow.Klant.Add(klant);
                uow.Accommodatie.Add(accommodatie);
                uow.Prijs.Add(prijs);
                uow.Commit();
                acc = accommodatie.ID;
                // Price adds an available price row for a given number of nights starting on a day
                // in August 2032; each row has a minimum of seven nights.
                void Price(int day, int nights) => uow.Boekingstabel.Add(new Boekingstabel
                {
                    PrijsID = prijs.ID, AccommodatieID = acc, Datum = new DateTime(2032, 8, day), EindDatum = new DateTime(2032, 8, day + nights), AantalNachten = nights,
                    MinimumAantalNachten = 7, Beschikbaar = true
                });
                // The rows start on the 1st (3 nights), the 10th (7 nights) and the 20th (3
                // nights); the booking below takes the nights from the 5th to the 8th.
                Price(1, 3);
                Price(10, 7);
                Price(20, 3);
                var r = new Reservering { Klant = klant, Aankomstdatum = new DateTime(2032, 8, 5), Vertrekdatum = new DateTime(2032, 8, 9) };
                uow.Reservering.Add(r);
                uow.ReserveringRegel.Add(new ReserveringRegel { Reservering1 = r, Accommodatie = acc, Percentage = uow.BtwPercentage.FindAll().First().ID });
                uow.Commit();
            }
            var dispatcher = Dispatcher();

            var arrivals = dispatcher.DispatchWithResultAsync(new GetPossibleArrivalsRequest
            {
                ObjectId = acc, From = new DateTime(2032, 8, 1), Until = new DateTime(2032, 8, 31)
            }).Result;

            // Arriving on the 1st with a seven-night minimum needs the nights up to the 7th, which
            // run into the booking from the 5th, so the 1st drops out; the 20th plus seven nights
            // stays free up to the 26th and is kept even though its row has only three nights.
            Assert.Equal(new[] { new DateTime(2032, 8, 10), new DateTime(2032, 8, 20) }, arrivals);
        }

        [Fact]
        public void FreePeriodsGoAroundABookingInTheAskedWindowAndNotOverIt()
        {
            // One accommodation in a new group, with one customer booking from the 10th to the
            // 13th of August 2033 at 300.
            var groep = SeedGroup(1, (0, KlantType.Klant, 2, new DateTime(2033, 1, 1), new DateTime(2033, 8, 10), new DateTime(2033, 8, 13), 300m, 0m));
            int acc;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                // The group is new, so exactly one accommodation belongs to it.
                acc = uow.Accommodatie.FindWhere(a => a.ReserveringGroepID == groep).Single().ID;
                var prijs = new Prijs { Naam = "Zomer", Vanaf = new DateTime(2033, 8, 1), Tot = new DateTime(2033, 9, 1) };
                uow.Prijs.Add(prijs);
                uow.Commit();
                // One two-night price row for each arrival day from the 5th to the 16th, each
                // ending two days later.
                for (var day = 5; day <= 16; day++)
                    uow.Boekingstabel.Add(new Boekingstabel { PrijsID = prijs.ID, AccommodatieID = acc, Datum = new DateTime(2033, 8, day), EindDatum = new DateTime(2033, 8, day + 2), AantalNachten = 2, PrijsWaarde = 100m, Beschikbaar = true });
                uow.Commit();
            }
            var dispatcher = Dispatcher();

            // The 16th is expected although its stay ends on the 18th, past Until, so here Until
            // limits the arrival day; the 8th is expected because its stay ends on the day the
            // booking arrives.
            var periods = dispatcher.DispatchWithResultAsync(new GetFreePeriodsMelrevanRequest
            {
                ObjectIds = new List<int> { acc }, From = new DateTime(2033, 8, 5), Until = new DateTime(2033, 8, 16), NumberOfNights = 2
            }).Result;

            // Two-night stays from the 9th to the 12th would overlap the booking of the 10th to the 13th.
            Assert.Equal(new[] { 5, 6, 7, 8, 13, 14, 15, 16 }, periods.Select(p => p.Datum.Day).OrderBy(d => d));
        }

        [Fact]
        public void PaymentsChangedAfterADateComeWithTheirReservationsInvoiceNumber()
        {
            // One minute before the rows below are written, so both payments fall after this
            // cut-off.
            var before = DateTime.Now.AddMinutes(-1);
            Betaling invoiced, open;
            // A random invoice number marks this run's reservation.
            int factuurnummer = new Random().Next(100000, 999999);
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var klant = new Klant { Contactpersoon = "Betaler", Land = 136, Taal = 1 };
                // Only metFactuur has a Factuurnummer; zonder leaves it unset.
                var metFactuur = new Reservering { Klant = klant, Aankomstdatum = new DateTime(2027, 5, 1), Vertrekdatum = new DateTime(2027, 5, 8), Factuurnummer = factuurnummer };
                var zonder = new Reservering { Klant = klant, Aankomstdatum = new DateTime(2027, 6, 1), Vertrekdatum = new DateTime(2027, 6, 8) };
                uow.Klant.Add(klant);
                uow.Reservering.Add(metFactuur);
                uow.Reservering.Add(zonder);
                uow.Commit();
                // The payments are added after the reservations are committed, so
                // BetalingVanReservering can use their IDs.
                invoiced = new Betaling { Datum = DateTime.Today, Bedrag = 100m, BetalingVanReservering = metFactuur.ID };
                open = new Betaling { Datum = DateTime.Today, Bedrag = 50m, BetalingVanReservering = zonder.ID };
                uow.Betaling.Add(invoiced);
                uow.Betaling.Add(open);
                uow.Commit();
            }
            var dispatcher = Dispatcher();

            var payments = dispatcher.DispatchWithResultAsync(new FetchPaymentsRequest { ChangedSince = before }).Result;
            // A cut-off one minute in the future, after both payments were written, is expected to
            // return neither of them.
            var later = dispatcher.DispatchWithResultAsync(new FetchPaymentsRequest { ChangedSince = DateTime.Now.AddMinutes(1) }).Result;

            // The invoice number comes from the payment's reservation, because the Betaling itself
            // is given none.
            Assert.Equal(factuurnummer, payments.Single(p => p.Betaling.ID == invoiced.ID).Factuurnummer);
            Assert.Null(payments.Single(p => p.Betaling.ID == open.ID).Factuurnummer);
            Assert.DoesNotContain(later, p => p.Betaling.ID == invoiced.ID || p.Betaling.ID == open.ID);
        }

        [Fact]
        public void ABookingComAlertIsShownAsADutchExplanationOfItsCause()
        {
            // A random hotel code shows that the code in the description is carried over from the
            // message text.
            var hotel = new Random().Next(100000, 999999).ToString();
            int id;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                // The alert is written straight to the table, and the handler's output is picked
                // out by its ID.
                var alert = new Garrofen.Models.Alert
                {
                    AlertType = (int)AlertType.BookingComConnectionFailure,
                    Message = "UpdateRates: access denied while trying to change hotel '" + hotel + "'",
                    CreatedOn = DateTime.Now
                };
                uow.Alert.Add(alert);
                uow.Commit();
                id = alert.ID;
            }
            var dispatcher = Dispatcher();

            var shown = dispatcher.DispatchWithResult(new GetAllAlertsRequest()).Single(a => a.ID == id);

            // The English message is expected to come out as this fixed Dutch text, with the
            // quoted hotel code kept in place.
            Assert.Equal("Versturen prijzen naar Booking.com mislukt: Toegang geweigerd voor synchronisatie met hotelcode '" + hotel
                + "'. Stel Garrofen in als Connectivity provider in het extranet van Booking.com.", shown.Description);
        }

        [Fact]
        public void TheListWithoutPaymentHoldsTheSelectedBookingsOnWhichNothingIsPaid()
        {
            // Four consecutive reservation numbers starting at nr let the request's number range
            // cover only this run's rows.
            var nr = new Random().Next(1000000, 9000000);
            Reservering unpaid, neverPaid, partly, later;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var klant = new Klant { Contactpersoon = "Wanbetaler", Land = 136, Taal = 1 };
                // Add builds a seven-night reservation in March 2028 at 300 including VAT with the
                // given Betaald, and does not commit it.
                Reservering Add(int n, int day, decimal? betaald)
                {
                    var r = new Reservering
                    {
                        Klant = klant, Reserveringnummer = nr + n, Aankomstdatum = new DateTime(2028, 3, day), Vertrekdatum = new DateTime(2028, 3, day + 7),
                        TotaalInclusiefBtw = 300m, Betaald = betaald
                    };
                    uow.Reservering.Add(r);
                    return r;
                }
                uow.Klant.Add(klant);
                // neverPaid arrives on the 10th with Betaald null, unpaid on the 5th with 0,
                // partly on the 6th with 100, and later on the 20th with 0.
                neverPaid = Add(0, 10, null);
                unpaid = Add(1, 5, 0m);
                partly = Add(2, 6, 100m);
                later = Add(3, 20, 0m);
                uow.Commit();
            }
            var dispatcher = Dispatcher();

            // Numbers nr to nr+3 and arrivals from 1 to 15 March; later falls outside these dates.
            var list = dispatcher.DispatchWithResult(new GetReserveringenZonderBetalingRequest
            {
                FromdId = nr, UntilId = nr + 3, From = new DateTime(2028, 3, 1), Until = new DateTime(2028, 3, 15)
            });

            // Both a null and a zero Betaald count as nothing paid, while 100 keeps partly out;
            // the expected order, nr+1 before nr, matches arrival on the 5th before the 10th.
            Assert.Equal(new long?[] { nr + 1, nr }, list.Select(p => p.Reserveringnummer));
        }

        [Fact]
        public void TheArrivalsListHoldsBookingsThatTakePlaceAndThoseStillReservedOnlyWhenAsked()
        {
            var nr = new Random().Next(1000000, 9000000);
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var klant = new Klant { Contactpersoon = "Gast", Land = 136, Taal = 1 };
                uow.Klant.Add(klant);
                // Add does not commit; the one Commit below writes all four seven-night
                // reservations.
                void Add(int n, int month, int day, ReserveringStatus status) => uow.Reservering.Add(new Reservering
                {
                    Klant = klant, Reserveringnummer = nr + n, Aankomstdatum = new DateTime(2031, month, day), Vertrekdatum = new DateTime(2031, month, day + 7), Status = (int)status
                });
                // nr+0 is reserved for 3 May, nr+1 confirmed for 2 May, nr+2 cancelled for 4 May,
                // and nr+3 confirmed for June, outside the window.
                Add(0, 5, 3, ReserveringStatus.Reservering);
                Add(1, 5, 2, ReserveringStatus.Bevestiging);
                Add(2, 5, 4, ReserveringStatus.Annulering);
                Add(3, 6, 1, ReserveringStatus.Bevestiging);
                uow.Commit();
            }
            var dispatcher = Dispatcher();
            // Results are narrowed to this run's numbers because other rows in the shared database
            // may also arrive in May 2031.
            IEnumerable<long?> Arriving(bool inclusiefReserveringen) => dispatcher.DispatchWithResult(new GetAankomendeKlantenRequest
            {
                From = new DateTime(2031, 5, 1), Until = new DateTime(2031, 5, 31), InclusiefReserveringen = inclusiefReserveringen
            }).Select(p => p.Reserveringnummer).Where(n => n >= nr && n <= nr + 3);

            // Without InclusiefReserveringen only the confirmed nr+1 is expected; the cancelled
            // nr+2 is left out either way.
            Assert.Equal(new long?[] { nr + 1 }, Arriving(false));
            // With the flag set, the reserved nr is added after nr+1, since it arrives a day
            // later.
            Assert.Equal(new long?[] { nr + 1, nr }, Arriving(true));
        }

        [Fact]
        public void ThePaymentsReportListsTheChosenMethodsAndImportsOnlyWhenAsked()
        {
            var nr = new Random().Next(1000000, 9000000);
            var day = new DateTime(2033, 2, 1);
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var klant = new Klant { Contactpersoon = "Betaler", Land = 136, Taal = 1 };
                var r = new Reservering { Klant = klant, Reserveringnummer = nr, Aankomstdatum = new DateTime(2033, 3, 1), Vertrekdatum = new DateTime(2033, 3, 8) };
                uow.Klant.Add(klant);
                uow.Reservering.Add(r);
                uow.Commit();
                // Three payments on the same day with Via 1, 2 and -1; the last one also has a
                // Journaalpost.
                uow.Betaling.Add(new Betaling { Datum = day, Bedrag = 10m, Via = 1, BetalingVanReservering = r.ID });
                uow.Betaling.Add(new Betaling { Datum = day, Bedrag = 20m, Via = 2, BetalingVanReservering = r.ID });
                uow.Betaling.Add(new Betaling { Datum = day, Bedrag = 30m, Via = -1, Journaalpost = 7, BetalingVanReservering = r.ID });
                uow.Commit();
            }
            var dispatcher = Dispatcher();
            // From and Until are both day, the wide arrival and departure ranges let the
            // reservation through, the number range holds only nr, and wijze asks for Via 1 alone.
            IEnumerable<decimal> Paid(bool ookImports) => dispatcher.DispatchWithResult(new BetalingenReportPlaceholderRequest
            {
                From = day, Until = day, ArrivalFrom = new DateTime(2000, 1, 1), ArrivalUntil = new DateTime(2100, 12, 31), DepartureFrom = new DateTime(2000, 1, 1),
                DepartureUntil = new DateTime(2100, 12, 31), FromReservationId = nr, UntilReservationId = nr, wijze = new[] { 1 }, OokImports = ookImports
            }).Select(p => p.Bedrag).OrderBy(b => b);

            // The Via 2 payment is left out because it is not in wijze; the Via -1 payment with a
            // Journaalpost is expected only when OokImports is true.
            Assert.Equal(new[] { 10m }, Paid(false));
            Assert.Equal(new[] { 10m, 30m }, Paid(true));
        }

        [Fact]
        public void AnOwnerSeesItsOwnAttachmentsAndThoseOfItsInvoicesOnly()
        {
            Bijlage own, ofInvoice, ofOtherReservation, ofOtherOwner;
            int ownerId;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var owner = new Klant { Contactpersoon = "Eigenaar", Land = 136, Taal = 1 };
                var other = new Klant { Contactpersoon = "Ander", Land = 136, Taal = 1 };
                // Both reservations belong to owner; invoice has Status 10, while reservation
                // keeps the default status.
                var invoice = new Reservering { Klant = owner, Aankomstdatum = new DateTime(2028, 4, 1), Vertrekdatum = new DateTime(2028, 4, 8), Status = 10 };
                var reservation = new Reservering { Klant = owner, Aankomstdatum = new DateTime(2028, 5, 1), Vertrekdatum = new DateTime(2028, 5, 8) };
                uow.Klant.Add(owner);
                uow.Klant.Add(other);
                uow.Reservering.Add(invoice);
                uow.Reservering.Add(reservation);
                uow.Commit();
                ownerId = owner.ID;
                // Each attachment points at a customer or a reservation through BusinessType
                // together with BusinessId.
                own = new Bijlage { BusinessType = BusinessType.Klanten, BusinessId = owner.ID, Naam = "contract", Datum = DateTime.Today };
                ofInvoice = new Bijlage { BusinessType = BusinessType.Reserveringen, BusinessId = invoice.ID, Naam = "factuur", Datum = DateTime.Today };
                ofOtherReservation = new Bijlage { BusinessType = BusinessType.Reserveringen, BusinessId = reservation.ID, Naam = "bevestiging", Datum = DateTime.Today };
                ofOtherOwner = new Bijlage { BusinessType = BusinessType.Klanten, BusinessId = other.ID, Naam = "contract", Datum = DateTime.Today };
                foreach (var b in new[] { own, ofInvoice, ofOtherReservation, ofOtherOwner })
                {
                    uow.Bijlage.Add(b);
                }
                uow.Commit();
            }
            var dispatcher = Dispatcher();

            var shown = dispatcher.DispatchWithResultAsync(new GetBijlagenForOwnerRequest { Id = ownerId }).Result;

            // Only the owner's own attachment and the one on the Status 10 reservation are
            // expected; the owner's other reservation and the other customer's attachment are not.
            // The sorted IDs put own first because it was added first.
            Assert.Equal(new[] { own.ID, ofInvoice.ID }, shown.Select(b => b.ID).OrderBy(i => i));
        }

        [Fact]
        public void AGuestsPlainOldPasswordIsReplacedByTheNewOneEncrypted()
        {
            // A unique address, so that FindWhere by Email finds exactly this customer.
            var email = Guid.NewGuid().ToString("N").Substring(0, 10) + "@example.nl";
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                // The password starts out in the plain Wachtwoord column, and Password is left
                // unset.
                uow.Klant.Add(new Klant { Contactpersoon = "Gast", Land = 136, Taal = 1, Email = email, Wachtwoord = "oud" });
                uow.Commit();
            }
            var dispatcher = Dispatcher();
            // Each call goes through the same dispatcher with this email address.
            ChangePasswordResult Change(string original, string nieuw, string confirm) =>
                dispatcher.DispatchWithResult(new ChangePasswordRequest { Email = email, OriginalPassword = original, NewPassword = nieuw, NewPasswordConfirm = confirm });

            // The three failing calls come before the successful one, so the stored password is
            // still oud for each of them.
            Assert.Equal(ChangePasswordResult.ConformationPasswordWrong, Change("oud", "nieuwwachtwoord", "anderwachtwoord"));
            Assert.Equal(ChangePasswordResult.NewPasswordTooShort, Change("oud", "kort", "kort"));
            // A wrong original password gives UnkownError rather than a result of its own.
            Assert.Equal(ChangePasswordResult.UnkownError, Change("fout", "nieuwwachtwoord", "nieuwwachtwoord"));
            Assert.Equal(ChangePasswordResult.Success, Change("oud", "nieuwwachtwoord", "nieuwwachtwoord"));

            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var klant = uow.Klant.FindWhere(k => k.Email == email).Single();
                // After success the new password is stored in Password as the output of
                // Cryptography.Encrypt, so this assert holds only if Encrypt gives the same text
                // for the same input.
                Assert.Equal(Garrofen.Shared.Cryptography.Encrypt("nieuwwachtwoord"), klant.Password);
                // The plain column is emptied to an empty string, not set to null.
                Assert.Equal("", klant.Wachtwoord);
            }
            // Changing the password again with the new one shows that the handler now checks the
            // encrypted Password.
            Assert.Equal(ChangePasswordResult.Success, Change("nieuwwachtwoord", "nogeenwachtwoord", "nogeenwachtwoord"));
        }

        // A new group with accommodations and its bookings: (accommodation index, customer type,
        // status, booked on, arrival, departure, rent, extra cost).
        private static int SeedGroup(int accommodaties, params (int acc, KlantType type, int status, DateTime geboekt, DateTime aankomst, DateTime vertrek, decimal huur, decimal kosten)[] boekingen)
        {
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                // The unique group name also serves as the ExtraKosten code and as the prefix of
                // each accommodation name.
                var groep = new ReserveringGroep { Naam = "Groep " + Guid.NewGuid().ToString("N").Substring(0, 8) };
                var kosten = new ExtraKosten { Code = groep.Naam, BtwPercentage = uow.BtwPercentage.FindAll().First().ID };
                uow.ReserveringGroep.Add(groep);
                uow.ExtraKosten.Add(kosten);
                // Accommodations are named with their index and linked to the group by navigation,
                // because the group has no ID yet.
                var accs = Enumerable.Range(0, accommodaties).Select(i => new Accommodatie { Naam = groep.Naam + i, ReserveringGroep = groep }).ToList();
                accs.ForEach(a => uow.Accommodatie.Add(a));
                // Committed before the bookings because the lines below use accs[b.acc].ID; b.acc
                // must be below accommodaties, or the index throws.
                uow.Commit();
                foreach (var b in boekingen)
                {
                    // Every booking gets a new customer of the given KlantType.
                    var r = new Reservering { Klant = new Klant { Contactpersoon = "Gast", Land = 136, Taal = 1, KlantType = (int)b.type }, Status = b.status, Datum = b.geboekt, Aankomstdatum = b.aankomst, Vertrekdatum = b.vertrek };
                    uow.Reservering.Add(r);
                    var btw = uow.BtwPercentage.FindAll().First().ID;
                    // Rent goes on an Accommodatie line with the same amount excluding and
                    // including VAT; tests that need the two to differ change them afterwards.
                    uow.ReserveringRegel.Add(new ReserveringRegel { Reservering1 = r, Accommodatie = accs[b.acc].ID, RegelSoort = RegelSoort.Accommodatie, PrijsExclusief = b.huur, PrijsInclusief = b.huur, Percentage = btw });
                    // A cost line is added only for a non-zero amount, and it uses the group's
                    // single ExtraKosten.
                    if (b.kosten != 0) uow.ReserveringRegel.Add(new ReserveringRegel { Reservering1 = r, Extrakosten = kosten.ID, RegelSoort = RegelSoort.Kosten, PrijsExclusief = b.kosten, PrijsInclusief = b.kosten, Percentage = btw });
                }
                uow.Commit();
                // Returns the group ID, which the report requests filter on.
                return groep.ID;
            }
        }

        [Fact]
        public void TheBookingPositionSpreadsInvoicedRentOverTheMonthsOfTheStayAndKeepsOwnersAndLastYearApart()
        {
            // A 400 stay from 30 January to 3 February 2031, a 1000 stay in March with status 0,
            // and an owner's 300 stay in June 2030.
            var groep = SeedGroup(1,
                (0, KlantType.Klant, 2, new DateTime(2030, 12, 1), new DateTime(2031, 1, 30), new DateTime(2031, 2, 3), 400m, 0m),
                (0, KlantType.Klant, 0, new DateTime(2030, 12, 1), new DateTime(2031, 3, 10), new DateTime(2031, 3, 12), 1000m, 0m),
                (0, KlantType.Eigenaar, 2, new DateTime(2030, 1, 1), new DateTime(2030, 6, 10), new DateTime(2030, 6, 12), 300m, 0m));
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                // The position is rent incl. VAT (the reports' titles, the owner dashboard): the rent excl. VAT is not it.
                foreach (var regel in uow.ReserveringRegel.FindWhere(x => x.Accommodatie1.ReserveringGroepID == groep)) regel.PrijsExclusief = regel.PrijsInclusief / 2;
                uow.Commit();
            }

            var stand = Dispatcher()
                .DispatchWithResult(new GetBoekingStandRequest { Year = 2031, Groups = new List<int> { groep } }).Single(s => s.GroepID == groep);

            // 400 including VAT over four nights is 100 a night: the 30th and 31st give January
            // 200, and the 1st and 2nd give February 200; the status 0 stay in March is expected
            // to add nothing.
            Assert.Equal(new[] { 200m, 200m, 0m }, new[] { stand.Jan.HuurOmzet, stand.Feb.HuurOmzet, stand.Mrt.HuurOmzet });
            // The owner's 2030 stay appears in June as last year's owner rent, at its full 300
            // including VAT.
            Assert.Equal(300m, stand.Jun.HuurEigenarenVorigJaar);
            // The total holds only the 400 of customer rent.
            Assert.Equal(400m, stand.Totaal.Totaal);
        }

        [Fact]
        public void TheRevenueProgressionPutsRentAndCostsInTheWeekOfArrivalWithRunningTotals()
        {
            // One stay arriving on 15 January 2031 with 500 in rent and a 50 cost line.
            var groep = SeedGroup(1, (0, KlantType.Klant, 2, new DateTime(2031, 1, 1), new DateTime(2031, 1, 15), new DateTime(2031, 1, 22), 500m, 50m));

            // Starting on Monday 6 January 2031 with Weeknummer 4 is expected to give four weeks,
            // numbered 2 to 5.
            var weken = Dispatcher()
                .DispatchWithResult(new GetOmzetverloopRequest { Start = new DateTime(2031, 1, 6), Weeknummer = 4, DateType = DateType.ArrivalDate, Groups = new List<int> { groep } }).WeekOmzet;

            Assert.Equal(new[] { 2, 3, 4, 5 }, weken.Select(w => w.Weeknummer));
            // Arrival on the 15th falls in week 3, the second entry, which takes all 500 of rent
            // and the 50 cost.
            Assert.Equal(new[] { 0m, 500m, 0m, 0m }, weken.Select(w => w.Revenue));
            Assert.Equal(50m, weken[1].Cost);
            // The running total carries that 500 on through to week 5.
            Assert.Equal(500m, weken[3].RevenueRunningTotal);
        }

        [Fact]
        public void ThePickupCountsTheNightsBookedInTheReferenceRangeApartFromTheEarlierOnes()
        {
            // Two accommodations: the first stay is booked in May for 1–3 July at 300, the second
            // is booked in March for 2–4 July at 200.
            var groep = SeedGroup(2,
                (0, KlantType.Klant, 1, new DateTime(2031, 5, 10), new DateTime(2031, 7, 1), new DateTime(2031, 7, 3), 300m, 0m),
                (1, KlantType.Klant, 2, new DateTime(2031, 3, 1), new DateTime(2031, 7, 2), new DateTime(2031, 7, 4), 200m, 0m));

            var dagen = Dispatcher()
                .DispatchWithResult(new GetPickupReportRequest { PeildatumVanaf = new DateTime(2031, 5, 1), PeildatumTotenMet = new DateTime(2031, 5, 31), From = new DateTime(2031, 7, 1), Until = new DateTime(2031, 7, 3) })
                .Single(p => p.GroupID == groep).Pickups;

            // Over 1–3 July the nights are 1 (first stay), 2 (both stays) and 1 (second stay),
            // counting the arrival night but not the departure day.
            Assert.Equal(new[] { 1, 2, 1 }, dagen.Select(d => d.RentNights));
            // Only the first stay was booked within 1–31 May, so it alone counts as pickup, on 1
            // and 2 July.
            Assert.Equal(new[] { 1, 1, 0 }, dagen.Select(d => d.RentNightsPickup));
            // On 2 July, 300 over two nights is 150 and 200 over two nights is 100, giving (150 +
            // 100) / 2 = 125.
            Assert.Equal(125m, dagen[1].ADR);
            // Both accommodations of the group are booked on 2 July, so occupation is 1.
            Assert.Equal(1m, dagen[1].Occupation);
        }

        // btnOptimaliseren rebuilds each unit's booking price table (UpdateBookingPriceTable): the
        // stays its night prices allow are stored.
        [Fact]
        public void TheBookingPriceTableOfAUnitStoresTheStaysItsNightPricesAllow()
        {
            // The dates are relative to today, so the rows move forward with each run.
            var arrival = DateTime.Today.AddDays(40);
            int acc;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                // The unit is available online and belongs to no group.
                var unit = new Accommodatie { Naam = "Boekprijs " + Guid.NewGuid().ToString("N").Substring(0, 8), OnlineBeschikbaar = true };
                var prijs = new Prijs { Naam = unit.Naam, Vanaf = arrival, Tot = arrival.AddDays(2), AantalNachten = 1 };
                uow.Accommodatie.Add(unit);
                uow.Prijs.Add(prijs);
                uow.Commit();
                acc = unit.ID;
                // Two one-night rows at 80, each allowed as both an arrival day and a departure
                // day.
                for (var d = 0; d < 2; d++)
                    uow.Boekingstabel.Add(new Boekingstabel { PrijsID = prijs.ID, AccommodatieID = acc, Datum = arrival.AddDays(d), EindDatum = arrival.AddDays(d + 1), AantalNachten = 1,
                        PrijsWaarde = 80m, Beschikbaar = true, IsAankomstDag = true, IsVertrekDag = true });
                uow.Commit();
            }

            // A full sync for one AccommodationId over the two days.
            Dispatcher().Dispatch(new UpdateBookingPriceTableRequest { From = arrival, Until = arrival.AddDays(2), AccommodationId = acc, IsFullSync = true });

            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                // Only rows with IsDeleted null count as current stays.
                var stays = uow.BookingPrice.FindWhere(b => b.AccommodationID == acc && b.IsDeleted == null).ToList();
                Assert.Contains(stays, b => b.ArrivalDate == arrival && b.DepartureDate == arrival.AddDays(1) && b.StandardStay == 80m);
                // Two nights add up to 80 + 80 = 160.
                Assert.Contains(stays, b => b.ArrivalDate == arrival && b.DepartureDate == arrival.AddDays(2) && b.StandardStay == 160m);
            }
        }

        // btnSetMaxstays (SetMaxStays, with booking per group and nightly max stays on): a free
        // night before a booking may be booked up to that booking's arrival.
        [Fact]
        public void AFreeNightBeforeABookingGetsTheNightsUpToItsArrivalAsMaxStay()
        {
            // Ten free one-night rows from 1 March 2038 for a unit in a new group.
            var day = new DateTime(2038, 3, 1);
            int acc;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var groep = new ReserveringGroep { Naam = "Maxstay " + Guid.NewGuid().ToString("N").Substring(0, 8) };
                uow.ReserveringGroep.Add(groep);
                uow.Commit();
                var unit = new Accommodatie { Naam = groep.Naam, ReserveringGroepID = groep.ID, OnlineBeschikbaar = true };
                var prijs = new Prijs { Naam = groep.Naam, Vanaf = day, Tot = day.AddDays(10), AantalNachten = 1 };
                uow.Accommodatie.Add(unit);
                uow.Prijs.Add(prijs);
                uow.Commit();
                acc = unit.ID;
                for (var d = 0; d < 10; d++)
                    uow.Boekingstabel.Add(new Boekingstabel { PrijsID = prijs.ID, AccommodatieID = acc, Datum = day.AddDays(d), EindDatum = day.AddDays(d + 1), AantalNachten = 1, PrijsWaarde = 80m, Beschikbaar = true });
                uow.Commit();
            }
            // The settings come from a mock that turns on booking per group and nightly max stays,
            // with MaxBookNights at 21, above the six nights any row here can reach.
            var settings = new Moq.Mock<ISettingsController>();
            settings.Setup(s => s.GetSettings()).Returns(new Instelling { BoekenPerGroep = true });
            settings.Setup(s => s.GetSettingsOnline()).Returns(new InstellingenOnline { SetMaxstaysNightly = true, MaxBookNights = 21 });
            // The booked periods come from a mock, not from the database: one booking from 7 to 10
            // March, which Moq returns only for calls whose three flags are false, true, false.
            var booked = new Moq.Mock<IBookingPeriodController>();
            booked.Setup(b => b.GetBookedPeriodsSynced(Moq.It.IsAny<int[]>(), Moq.It.IsAny<DateTime>(), Moq.It.IsAny<DateTime>(), false, true, false))
                .Returns(new List<BookedPeriod> { new BookedPeriod { ObjectId = acc, Arrival = day.AddDays(6), Departure = day.AddDays(9) } });

            // The three mocks are registered after the configurations so that they replace the
            // real services; the channel helper mock records calls and does nothing else.
            Dispatcher(c => { c.RegisterInstance(settings.Object); c.RegisterInstance(booked.Object); c.RegisterInstance(new Moq.Mock<Garrofen.Business.Interfaces.Helpers.IUpdateChannelsHelper>().Object); })
                .Dispatch(new SetMaxstaysRequest { From = day, Until = day.AddDays(10) });

            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                // Read back in date order, one value per night from the 1st to the 10th.
                var maxStays = uow.Boekingstabel.FindWhere(b => b.AccommodatieID == acc).OrderBy(b => b.Datum).Select(b => b.MaxStayOverride).ToList();
                // Six to one nights before the arrival on the 7th; none on the booked and later nights.
                Assert.Equal(new int?[] { 6, 5, 4, 3, 2, 1, null, null, null, null }, maxStays);
            }
        }
    }
}
