/*
 * Imports a batch of reservations from an external message into the data store, matching each
 * incoming reservation, guest, line, action, payment and traveler to stored records through
 * external id strings. Handle first gathers every external id the batch refers to and hands each
 * group to the external-id helper. It then resolves guests and reservations to internal ids,
 * reloads the reservations with their lines and line actions, and copies the message fields onto
 * each entity. Lines, line actions, payments and travelers are reconciled with the stored child
 * collections through the merge helper, keyed by row number, resolved action id, payment date and
 * birth date. All changes go through the shared unit of work and are committed once, at the end of
 * the batch.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using Garrofen.Data.Models;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers.OTA
{
    /// <summary> Handler for the ReservationsRequest class </summary>
    public class ReservationsRequestHandler :
        IHandleAsync<ReservationsRequest, ReservationsResponse>
    {
        /// <summary>
        /// Unit of work shared by every repository call in Handle; nothing is committed until the
        /// single CommitAsync at the end.
        /// </summary>
        private readonly IUnitOfWork _unitOfWork;
        private ServiceStack.Logging.ILog _log;
        /// <summary>
        /// Maps external id strings from the message to stored records; the Init calls in Handle
        /// give it ids before the matching GetOrCreate and GetGuest lookups run.
        /// </summary>
        private readonly IExternalIdHelper _findByExternalIds;
        /// <summary>
        /// Reconciles a stored child collection with an incoming list, using the match predicate
        /// and callbacks passed in Handle.
        /// </summary>
        private readonly IMergeSubcollections _mergeSubcollections;

        /// <summary> Constructor </summary>
        public ReservationsRequestHandler(IUnitOfWork unitOfWork, IExternalIdHelper findByExternalIds, IMergeSubcollections mergeSubcollections)
        {
            _mergeSubcollections = mergeSubcollections;
            _findByExternalIds = findByExternalIds;
            _unitOfWork = unitOfWork;
            // Logger named after the runtime type.
            _log = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        /// <summary> Runs the ReservationsRequest </summary>
        /// <param name="message">The ReservationsRequest that contains all the reservations that will be imported</param>
        public async Task<ReservationsResponse> Handle(ReservationsRequest message)
        {
            // Logs the whole incoming message before any processing.
            _log.Info(message);
            
            // External ids are compared as strings throughout this method, so each numeric id is
            // converted with ToString before it is handed over or compared with ExternID.
            _findByExternalIds.InitReservations(message.Reservations.Select(a => a.Id.ToString()).ToArray(), false);
            // Union merges booking guests and invoice guests and drops duplicates, so a guest who
            // is both appears once; a reservation without an invoice guest contributes a null
            // entry.
            var guestIds = message.Reservations.Select(g => g.Guest.Id.ToString()).Union(message.Reservations.Select(r => { var guest = r.InvoiceGuest; return guest == null ? null : guest.Id.ToString(); })).ToArray();
            _findByExternalIds.InitGuests(guestIds, true);
            _findByExternalIds.InitLanguages(true);
            _findByExternalIds.InitCountries(true);
            // Combines top-level lines with their sublines, one level deep; Union drops a line
            // that appears twice.
            var lines = message.Reservations.SelectMany(r => r.Lines).Union(message.Reservations.SelectMany(r => r.Lines).SelectMany(l => l.SubLines));
            // Accommodation ids come from line accommodations, arrangement accommodations and
            // traveler accommodations, so one lookup list serves every accommodation resolution
            // further down.
            List<string> accIds = lines.Where(l => l.AccommodationId.HasValue).Select(l => l.AccommodationId.ToString()).ToList();
            accIds.AddRange(lines.Where(l => l.ArrangementAccommodationID.HasValue).Select(l => l.ArrangementAccommodationID.ToString()).ToList());
            var travelersAccIds = message.Reservations.SelectMany(r => r.Travelers).Where(t => t.AccommodationId.HasValue).Select(r => r.AccommodationId.Value.ToString()).ToList();
            accIds.AddRange(travelersAccIds);
            accIds = accIds.Distinct().ToList();
            _findByExternalIds.InitAccommodations(accIds.Distinct().ToArray(), true);
            // Cost, rateplan and arrangement ids are taken from every line without filtering,
            // unlike the action ids below.
            var costIds = lines.Select(l => l.CostId.ToString()).ToArray();
            _findByExternalIds.InitCosts(costIds, true);
            // Flattens each line's action ids; lines whose ActionIds list is null are skipped.
            var actions = lines.Where(l => l.ActionIds != null).SelectMany(l => l.ActionIds).Select(x => x.ToString()).ToArray();
            _findByExternalIds.InitActions(actions, true);
            var rateplanIds = lines.Select(l => l.RateplanId.ToString()).ToArray();
            _findByExternalIds.InitRateplans(rateplanIds, true);
            var arrangementIds = lines.Select(l => l.ArrangementId.ToString()).ToArray();
            _findByExternalIds.InitArrangements(arrangementIds, true);

            // Returns guest records for all collected ids, creating any that do not yet exist; the
            // next loop needs them to pair each reservation with its internal guest ID.
            var guests = _findByExternalIds.GetOrCreateGuest(guestIds);

            // Each entry pairs a reservation's external id with the internal ID of its booking
            // guest, not the invoice guest, which is the input GetOrCreateReservation takes.
            List<(string Id, int GuestId)> ids = new List<(string Id, int GuestId)>();
            foreach (var reservation in message.Reservations)
            {
                var g = guests.Where(k => k.ExternID == reservation.Guest.Id.ToString()).FirstOrDefault().ID;
                ids.Add((reservation.Id.ToString(), g));
            }
            
            // Resolves or creates one stored reservation per pair.
            var reservations = _findByExternalIds.GetOrCreateReservation(ids.ToArray());

            // Only the internal IDs are kept, so the reservations can be reloaded from the
            // repository together with their children.
            var idss = reservations.Select(a => a.ID);

            _unitOfWork.SetForBulkOperations();
            // Reloading with the ReserveringRegel.Acties path gives each reservation its stored
            // lines and their actions, which the line and action merges below compare against.
            reservations = _unitOfWork.Reservering.IncludeOptimizedByPath("ReserveringRegel.Acties").Where(r => idss.Contains(r.ID)).ToList();

            foreach (var item in message.Reservations)
            {
                // The reloaded entity is found by external id; for example, an incoming Id of 42
                // matches the reservation whose ExternID is "42".
                var model = reservations.Where(r => r.ExternID == item.Id.ToString()).FirstOrDefault();

                // Reservatie-gegevens
                model.Volwassen = item.Adults;
                model.Betaald = item.AmountPayed;
                model.Aankomstdatum = item.Arrival;
                model.ProvisieBedrag = item.CommissionAmount;
                model.Annuleringdatum = item.CancellationDate;
                model.FactuurNaar = item.InvoiceToOtherAccount;
                model.OnlineBetalenBedrag = item.OnlinePaymentAmount;
                model.Aanbetalingbedrag = item.PrePaymentAmount;
                model.PayOnArrival = item.PayOnArrival;
                model.TouroperatorProvisieBedrag = item.TouroperatorProvisionAmount;
                model.Tag = item.Tag;
                model.TotaalBtwHoog = item.TotalTaxHigh;
                model.TotaalbtwOverig = item.TotalTaxOther;
                model.TotaalBtwNul = item.TotalTaxZero;
                model.TotaalBtwLaag = item.TotalTaxLow;
                model.TotaalExclusiefBtw = item.TotalExclusiveTax;
                model.TotaalInclusiefBtw = item.TotalInclusiveTax;
                model.TouroperatorProvisiePercentage = item.TouroperatorProvisionPercentage;
                model.CheckinTijd = item.CheckinTime;
                model.Ingechecked = item.CheckedIn;
                model.CheckoutTijd = item.CheckoutTime;
                model.Reserveringnummer = item.ReservationNumber;
                model.ExternReserveringnummer = item.ExternReservationNumber;
                model.DatumtijdLaatstGewijzigd = item.DateChanged;
                model.Vertrekdatum = item.Departure;


                model.Baby = item.Baby;
                model.Geblokkeerd = item.Blocked;

                model.Datum = item.BookingDate;
                model.Kind = item.Child;
                model.Jongeren = item.Youth;
                model.Kleur = item.Color;
                model.ProvisiePercentage = item.CommissionPercentage;
                model.Bevestigingdatum = item.ConfirmationDate;
                model.ExcludedTasks = item.ExcludedTasks;
                model.Vervaldatum = item.ExpireDate;
                model.ExternalBookkeepingId = item.ExternalBookkeepingId;
                model.NoodNaam = item.ICEName;
                model.NoodTelefoonnummer = item.ICENumber;
                model.Factuurdatum = item.InvoiceDate;
                model.ProvisieIsBerekendExclusief = item.ProvisieIsCalculatedExlusiveTax;
                model.Vlag = item.Flag;
                model.GevondenVia = item.FoundBy;
                model.IsDeleted = item.IsDeleted;

                model.Vrijveld1 = item.FreeField1;
                model.Vrijveld2 = item.FreeField2;
                model.Vrijveld3 = item.FreeField3;
                model.Vrijveld4 = item.FreeField4;
                model.Vrijveld5 = item.FreeField5;
                model.HouseKeeping1 = item.HouseKeeping1;
                model.HouseKeeping2 = item.HouseKeeping2;
                model.HouseKeeping3 = item.HouseKeeping3;
                model.HouseKeeping4 = item.HouseKeeping4;
                model.HouseKeeping5 = item.HouseKeeping5;
                model.HouseKeepingText = item.HouseKeepingText;
                model.HousekeepingText2 = item.HousekeepingText2;
                model.HousekeepingText3 = item.HousekeepingText3;
                model.HousekeepingText4 = item.HousekeepingText4;
                model.HousekeepingText5 = item.HousekeepingText5;
                model.Factuurnummer = item.InvoiceNumber;



                model.Memo = item.Memo;
                model.MemoIntern = model.MemoIntern;
                model.OnlineCheckinId = item.OnlineCheckinId;
                model.OnlineBetalenID = item.OnlinePaymentId;


                model.OnlineBetaaldType = item.OnlinePaymentType;
                model.EigenKenmerk = item.OwnTag;

                model.Betaaldatum = item.PaymentDate;
                model.Huisdier = item.Pets;
                model.Aanbetalingsdatum = item.PrePaymentDate;
                model.Senior = item.Senior;

                model.Status = item.Status;
                model.Bron = item.Source;
                // The booking guest and the invoice guest are looked up separately in the same
                // guest list; FactuurKlantID is only set when the message supplies an invoice
                // guest, otherwise it keeps its stored value.
                model.KlantID = (_findByExternalIds.GetGuest(guestIds)).Where(g => g.ExternID == item.Guest.Id.ToString()).FirstOrDefault().ID;
                if (item.InvoiceGuest?.Id != null)
                    model.FactuurKlantID = (_findByExternalIds.GetGuest(guestIds)).Where(g => g.ExternID == item.InvoiceGuest.Id.ToString()).FirstOrDefault().ID;

                // Sublines are copied into the message's own Lines list, so the merge treats them
                // as ordinary lines matched by RowNumber; two lines with one subline each give
                // four lines to merge.
                var reservationLines = item.Lines.SelectMany(r => r.SubLines).ToList();

                item.Lines.AddRange(reservationLines);

                // Stored lines are matched to incoming ones by comparing Regelnummer with
                // RowNumber. The two-argument callback copies an incoming line onto its stored
                // counterpart, and the single-argument callback receives a stored line and deletes
                // it with its actions.
                _mergeSubcollections.MergeCollections(model.ReserveringRegel, item.Lines, (ac, bc) => ac.Regelnummer == bc.RowNumber, (ml, bc) =>
                {
                    // Each foreign key is resolved by external id when the incoming value is
                    // present; for accommodation, arrangement and cost, an absent value clears
                    // both the id and its navigation property.
                    if (bc.AccommodationId != null)
                        ml.Accommodatie = _findByExternalIds.GetOrCreateAccommodation(accIds.ToArray()).Where(acc => acc.ExternID == bc.AccommodationId.ToString()).FirstOrDefault().ID;
                    else
                    {
                        ml.Accommodatie = null;
                        ml.Accommodatie1 = null;
                    }
                    if (bc.ArrangementId != null)
                        ml.ArrangementID = _findByExternalIds.GetOrCreateArrangement(arrangementIds).Where(arr => arr.ExternID == bc.ArrangementId.ToString()).FirstOrDefault().ID;
                    else
                    {
                        ml.ArrangementID = null;
                        ml.Arrangement = null;
                    }
                    if (bc.CostId != null)
                        ml.Extrakosten = _findByExternalIds.GetOrCreateCost(costIds).Where(cst => cst.ExternID == bc.CostId.ToString()).FirstOrDefault().ID;
                    else
                    {
                        ml.Extrakosten = null;
                        ml.ExtraKosten1 = null;
                    }
                    if (bc.RateplanId != null)
                        ml.ToegepasteRateplan = _findByExternalIds.GetOrCreateRateplan(rateplanIds).Where(rpl => rpl.ExternID == bc.RateplanId.ToString()).FirstOrDefault().ID;
                    else
                        ml.ToegepasteRateplan = null;
                    if (bc.ArrangementAccommodationID != null)
                        ml.ArrangementAccommodatieID = _findByExternalIds.GetOrCreateAccommodation(accIds.ToArray()).Where(acc => acc.ExternID == bc.ArrangementAccommodationID.ToString()).FirstOrDefault().ID;
                    else
                        ml.ArrangementAccommodatieID = null;

                    // The tax percentage record is resolved or created from the raw tax value,
                    // which is also stored on the line itself.
                    ml.Percentage = _findByExternalIds.GetOrCreateBtwPercentage(bc.Tax).ID;
                    ml.Btw = bc.Tax;
                    ml.Aantal = bc.Amount;
                    ml.Autoregel = bc.AutoLine;
                    ml.Calculation = bc.Calculation;
                    ml.RegelSoort = (Data.Models.RegelSoort)bc.LineType;
                    ml.Datum = bc.Date;
                    ml.Regelnummer = bc.RowNumber;
                    ml.Omschrijving = bc.Description;
                    ml.Korting = bc.Discount;
                    ml.KostenVanaf = bc.From;
                    ml.EenheidPrijs = bc.UnitPrice;
                    ml.KostenTotEnMet = bc.Until;
                    ml.HideOnPrint = bc.HideOnPrint;
                    ml.Lock = bc.Lock;
                    ml.AantalNachten = bc.NumberOfNights;
                    ml.PrijsExclusief = bc.PriceExlusive;
                    ml.PrijsInclusief = bc.PriceInclusive;
                    // Stored lines stay flat: parent links are cleared and sublines emptied,
                    // because the sublines were already merged in as separate lines.
                    ml.ParentID = null;
                    ml.Parent = null;
                    ml.SubRegels.Clear();
                    // The line is marked as updated before its actions are merged.
                    _unitOfWork.ReserveringRegel.Update(ml);
                    
                    // Actions are matched by resolving each incoming external action id to its
                    // internal ID and comparing it with ActieID; matched or new entries receive
                    // that ID, and unmatched stored ones are cleared and deleted.
                    _mergeSubcollections.MergeCollections(ml.Acties, bc.ActionIds, (ac, actionId) => ac.ActieID == _findByExternalIds.GetOrCreateAction(actions).Where(act => act.ExternID == actionId.ToString()).FirstOrDefault().ID, (ac, actionId) => { 
                        ac.ActieID = _findByExternalIds.GetOrCreateAction(actions).Where(act => act.ExternID == actionId.ToString()).FirstOrDefault().ID;
                        _unitOfWork.ReserveringRegelActie.Update(ac);
                    }, ac => {
                        // The foreign keys and the parent link are zeroed before Delete, so the
                        // removed action no longer refers to the line.
                        ac.ActieID = 0;
                        ac.ReserveringRegelID = 0;
                        ac.Parent = null;
                        _unitOfWork.ReserveringRegelActie.Delete(ac);
                    });
                },
                a =>
                {
                    if (a.Acties != null && a.Acties.Any())
                    {
                        // Removing a line deletes each of its actions first, then the line itself,
                        // then clears the line's references to its reservation, cost,
                        // accommodation and action.
                        for (int i = 0; i < a.Acties.Count; i++)
                        {
                            var actie = a.Acties[i];
                            actie.ActieID = 0;
                            actie.ReserveringRegelID = 0;
                            actie.Parent = null;
                            _unitOfWork.ReserveringRegelActie.Delete(actie);
                        }
                    }
                    _unitOfWork.ReserveringRegel.Delete(a);

                    a.Reservering1 = null;
                    a.Reservering = 0;
                    a.Extrakosten = null;
                    a.Accommodatie = null;
                    a.Actie = null;
                });
                // Payments are matched by date, so an incoming payment whose PaymentDate equals a
                // stored Datum overwrites that payment's amount, type and reference; the removal
                // callback only detaches the payment from the reservation.
                _mergeSubcollections.MergeCollections(model.Betaling, item.Payments, (a, b) => a.Datum == b.PaymentDate,
                (a, b) => {
                    a.Datum = b.PaymentDate;
                    a.Bedrag = b.Amount;
                    a.Via = b.PaymentType;
                    a.Referentie = b.Reference;
                    a.DatumtijdLaatstGewijzigd = b.DateChanged;
                    _unitOfWork.Betaling.Add(a);
                },
                a => { a.Reservering = null; });

                // Travelers are matched by birth date; country and accommodation are only
                // overwritten when the incoming traveler supplies them, and a removed traveler is
                // only detached from its reservation.
                _mergeSubcollections.MergeCollections(model.ReserveringReiziger, item.Travelers, (a, b) => a.Geboortedatum == b.BirthDate,
                (a, b) => {
                    a.Geboortedatum = b.BirthDate;
                    a.Geslacht = (Data.Models.Geslacht)b.Gender;
                    a.Naam = b.Name;
                    a.Email = b.Email;
                    a.Telefoon = b.Phone;
                    a.Adres = b.Address;
                    a.Postcode = b.Zipcode;
                    a.Plaats = b.City;
                    a.Kenteken = b.LicencePlate;
                    a.IdKaart = b.IdCard;
                    a.IdKaartDatum = b.IdCardExpiryDate;
                    a.IdKaartType = (Data.Models.IdKaartType)b.IdCardType;
                    // The country is resolved or created one traveler at a time from its external
                    // id.
                    if(b.CountryId != null)
                        a.Land = _findByExternalIds.GetOrCreateCountry(b.CountryId.ToString()).ID;
                    if(b.AccommodationId != null)
                        a.Accommodatie = _findByExternalIds.GetOrCreateAccommodation(accIds.ToArray()).Where(acc => acc.ExternID == b.AccommodationId.ToString()).FirstOrDefault().ID;
                    a.Aankomst = b.Arrival;
                    a.Vertrek = b.Departure;
                    _unitOfWork.ReserveringReiziger.Add(a);
                },
                a => { a.Reservering1 = null; });

                // Marks the reservation itself as updated after all its child collections are
                // merged.
                _unitOfWork.Reservering.Update(model);
            }
            // Change detection runs once for the whole batch before the single commit; if
            // CommitAsync throws, the exception reaches the caller and no response is returned.
            _unitOfWork.DetectChanges();
            await _unitOfWork.CommitAsync();

            // Success is only reported once the commit has completed.
            return new ReservationsResponse { Success = true };
        }
    }
}
