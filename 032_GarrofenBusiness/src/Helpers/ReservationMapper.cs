/*
 * Converts a reservation between the data-model Reservering graph and the OTA Reservation
 * definition, in both directions, as extension methods. ToReservation copies the scalar fields,
 * then rebuilds the two-level line tree, the informational lines, the travelers and the payments.
 * ToReservering does the same in reverse and flattens the line tree back into one list. The
 * private line helpers serve the two directions, and the public informational-line mappers are
 * called from within them. Guests travel only as ids, enums are converted by numeric cast, and
 * some integer ids cross as strings.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Data.Models;

namespace Garrofen.Business.Helpers
{
    /// <summary>
    /// Stateless extension class, so each call builds new objects and nothing is cached or shared
    /// between calls.
    /// </summary>
    public static class ReservationMapper
    {
        /// <summary>
        /// Reads every child collection of res (ReserveringRegel, InformationalReservationLines,
        /// ReserveringReiziger, Betaling), so each must be loaded and non-null or enumeration
        /// throws; res itself must not be null.
        /// </summary>
        public static OTA.Classes.Definitions.Reservation ToReservation(this Data.Models.Reservering res)
        {
            // Touroperator becomes the operator's Naam, or an empty string when the navigation is
            // null. The id travels separately in TouroperatorID, which is the only part the
            // reverse mapping reads. CollectInvoiceID and the two owner-invoice fields are the
            // nullable ints turned into text, so null gives an empty string and 42 gives "42".
            // ToReservering parses them back.
            var reservation = new OTA.Classes.Definitions.Reservation
            {
                Id = res.ID,
                Adults = res.Volwassen,
                Arrival = res.Aankomstdatum,
                CommissionAmount = res.ProvisieBedrag,
                CancellationDate = res.Annuleringdatum,
                InvoiceToOtherAccount = res.FactuurNaar,
                OnlinePaymentAmount = res.OnlineBetalenBedrag,
                PrePaymentAmount = res.Aanbetalingbedrag,
                PayOnArrival = res.PayOnArrival,
                TouroperatorProvisionAmount = res.TouroperatorProvisieBedrag,
                Tag = res.Tag,
                TotalTaxHigh = res.TotaalBtwHoog,
                TotalTaxOther = res.TotaalbtwOverig,
                TotalTaxZero = res.TotaalBtwNul,
                TotalTaxLow = res.TotaalBtwLaag,
                TotalExclusiveTax = res.TotaalExclusiefBtw,
                TotalInclusiveTax = res.TotaalInclusiefBtw,
                AmountPayed = res.Betaald,
                AmountOutstanding = res.Openstaand,
                Touroperator = res.Touroperator == null ? "" : res.Touroperator.Naam,
                TouroperatorProvisionPercentage = res.TouroperatorProvisiePercentage,
                TouroperatorID = res.TouroperatorID,
                CheckinTime = res.CheckinTijd,
                CheckedIn = res.Ingechecked,
                CheckoutTime = res.CheckoutTijd,
                ReservationNumber = res.Reserveringnummer,
                ExternReservationNumber = res.ExternReserveringnummer,
                SourceReservationId = res.BronReserveringID,
                DateChanged = res.DatumtijdLaatstGewijzigd,
                Departure = res.Vertrekdatum,
                Baby = res.Baby,
                Blocked = res.Geblokkeerd,
                BookingDate = res.Datum,
                CollectInvoiceID = res.VerzamelFactuurID.ToString(),
                Child = res.Kind,
                Youth = res.Jongeren,
                Color = res.Kleur,
                CommissionPercentage = res.ProvisiePercentage,
                ConfirmationDate = res.Bevestigingdatum,
                ExcludedTasks = res.ExcludedTasks,
                ExpireDate = res.Vervaldatum,
                OptionExpirationDate = res.OptieVervaldatum,
                ExternalBookkeepingId = res.ExternalBookkeepingId,
                ICEName = res.NoodNaam,
                ICENumber = res.NoodTelefoonnummer,
                InvoiceDate = res.Factuurdatum,
                ProvisieIsCalculatedExlusiveTax = res.ProvisieIsBerekendExclusief,
                Flag = res.Vlag,
                FoundBy = res.GevondenVia,
                IsDeleted = res.IsDeleted,
                FreeField1 = res.Vrijveld1,
                FreeField2 = res.Vrijveld2,
                FreeField3 = res.Vrijveld3,
                FreeField4 = res.Vrijveld4,
                FreeField5 = res.Vrijveld5,
                HasBeenIncludedInOwnerInvoice = res.VerwerktInEindafrekening.ToString(),
                HasBeenProccessedInOwnerInvoice = res.VerrekendInEindafrekening.ToString(),
                
                HouseKeeping1 = res.HouseKeeping1,
                HouseKeeping2 = res.HouseKeeping2,
                HouseKeeping3 = res.HouseKeeping3,
                HouseKeeping4 = res.HouseKeeping4,
                HouseKeeping5 = res.HouseKeeping5,
                HouseKeepingText = res.HouseKeepingText,
                HousekeepingText2 = res.HousekeepingText2,
                HousekeepingText3 = res.HousekeepingText3,
                HousekeepingText4 = res.HousekeepingText4,
                HousekeepingText5 = res.HousekeepingText5,
                InvoiceNumber = res.Factuurnummer,
                Memo = res.Memo,
                MemoIntern = res.MemoIntern,
                OnlineCheckinId = res.OnlineCheckinId,
                OnlinePaymentId = res.OnlineBetalenID,
                OnlinePaymentType = res.OnlineBetaaldType,
                OwnTag = res.EigenKenmerk,
                PaymentDate = res.Betaaldatum,
                Pets = res.Huisdier,
                PrePaymentDate = res.Aanbetalingsdatum,
                Senior = res.Senior,
                Status = res.Status,
                Source = res.Bron,
                HcontrolPin = res.HcontrolPin,
                LanguageId = res.LanguageId
            };

            // A KlantID of 0 is treated as "no guest", and Guest stays unset. Otherwise only the
            // Id is filled, so the other guest details are not carried by this mapping.
            if (res.KlantID != 0)
            {
                reservation.Guest = new OTA.Classes.Definitions.Guest() { Id = res.KlantID };
            }

            // The invoice guest is nullable on the data side, so its presence is tested with
            // HasValue instead of the zero check used for KlantID.
            if (res.FactuurKlantID.HasValue)
            {
                reservation.InvoiceGuest = new OTA.Classes.Definitions.Guest() { Id = res.FactuurKlantID.Value };
            }

            // The output list is built fresh. Only top-level lines go in directly, and children
            // hang under their parent's SubLines.
            reservation.Lines = new List<OTA.Classes.Definitions.ReservationLine>();

            // ReserveringRegel holds parents and children in one flat list, so filtering on Parent
            // == null keeps children from also appearing at the top level. This relies on the
            // Parent navigation being loaded, not just ParentID.
            foreach (var line in res.ReserveringRegel.Where(a => a.Parent == null))
            {
                var reservationLine = CreateReservationLine(line);
                reservation.Lines.Add(reservationLine);

                // Only one level of nesting is walked. CreateReservationLine does not recurse, so
                // a SubRegels entry's own children are not mapped.
                foreach (var subLine in line.SubRegels)
                {
                    var reservationSubLine = CreateReservationLine(subLine);
                    // CreateReservationLine never assigns SubLines, so this Add relies on
                    // ReservationLine providing a non-null list on construction.
                    reservationLine.SubLines.Add(reservationSubLine);
                }
            }

            // Informational lines form a flat list with no parent links and are mapped one by one
            // with the public helper further down.
            reservation.InformationalLines = res.InformationalReservationLines.Select(x => MapInformationalReservationLineToInformationalLine(x)).ToList();

            reservation.Travelers = new List<OTA.Classes.Definitions.Traveler>();

            // Travelers are copied field by field. Gender is a plain numeric cast, so the data and
            // OTA Gender enums must keep matching underlying values. A null IdKaartType becomes
            // IdCardType.Other, because the OTA side has no null state for it.
            foreach (var traveler in res.ReserveringReiziger)
            {
                reservation.Travelers.Add(new OTA.Classes.Definitions.Traveler
                {
                    AccommodationId = traveler.Accommodatie,
                    Address = traveler.Adres,
                    Arrival = traveler.Aankomst,
                    City = traveler.Plaats,
                    CountryId = traveler.Land,
                    Departure = traveler.Vertrek,
                    Name = traveler.Naam,
                    Gender = (OTA.Classes.Definitions.Gender)traveler.Geslacht,
                    Phone = traveler.Telefoon,
                    Email = traveler.Email,
                    BirthDate = traveler.Geboortedatum,
                    IdCard = traveler.IdKaart,
                    IdCardExpiryDate = traveler.IdKaartDatum,
                    IdCardType = traveler.IdKaartType == null ? OTA.Classes.Definitions.IdCardType.Other : (OTA.Classes.Definitions.IdCardType)traveler.IdKaartType,
                    LicencePlate = traveler.Kenteken,
                    Zipcode = traveler.Postcode,
                    ID = traveler.ID,
                    ReservationId = traveler.Reservering
                });
            }

            // Payments are copied with their own BetalingVanReservering value. The reverse mapping
            // does not read PayedByReservation back and does not copy DateChanged.
            reservation.Payments = new List<OTA.Classes.Definitions.Payment>();
            foreach (var payment in res.Betaling)
            {
                reservation.Payments.Add(new OTA.Classes.Definitions.Payment
                {
                    Id = payment.ID,
                    CreatedOn = payment.CreatedOn,
                    Amount = payment.Bedrag,
                    DateChanged = payment.DatumtijdLaatstGewijzigd,
                    PaymentDate = payment.Datum,
                    PaymentType = payment.Via,
                    Reference = payment.Referentie,
                    PayedByReservation = payment.BetalingVanReservering,
                    JournaalPostId = payment.Journaalpost,
                    ExternalBookkeepingId = payment.ExternalBookkeepingId,
                    LastExportBookkeeping = payment.LastExportBookkeeping
                });
            }

            return reservation;
        }

        /// <summary>
        /// Maps an OTA line to a data line. Both ToReservering loops use it, and those callers then
        /// overwrite Parent and ParentID to match the position they give the line.
        /// </summary>
        private static ReserveringRegel CreateReserveringRegel(OTA.Classes.Definitions.ReservationLine regel)
        {
            // A null Actions list stays null here, unlike CreateReservationLine, which always
            // enumerates Acties. RegelSoort is cast from LineType by numeric value.
            return new ReserveringRegel
            {
                Accommodatie = regel.AccommodationId,
                Acties = regel.Actions == null ? null : regel.Actions.Select(a => new ReserveringRegelActie { ID = a.Id, ActieID = a.ActionId, ReserveringRegelID = a.ReservationLineId }).ToList(),
                ArrangementID = regel.ArrangementId,
                Extrakosten = regel.CostId,
                ToegepasteRateplan = regel.RateplanId,
                Btw = regel.Tax,
                Percentage = regel.PercentageID,
                Reservering = regel.ReservationId,
                Aantal = regel.Amount,
                ArrangementAccommodatieID = regel.ArrangementAccommodationID,
                Autoregel = regel.AutoLine,
                Calculation = regel.Calculation,
                RegelSoort = (Data.Models.RegelSoort)regel.LineType,
                Datum = regel.Date,
                Regelnummer = regel.RowNumber,
                Omschrijving = regel.Description,
                Korting = regel.Discount,
                KostenVanaf = regel.From,
                EenheidPrijs = regel.UnitPrice,
                KostenTotEnMet = regel.Until,
                HideOnPrint = regel.HideOnPrint,
                Lock = regel.Lock,
                AantalNachten = regel.NumberOfNights,
                PrijsExclusief = regel.PriceExlusive,
                PrijsInclusief = regel.PriceInclusive,
                VerwerktInEindafrekening = regel.ProcessedInEndInvoice,
                ID = regel.ID,
                ParentID = regel.ParentID
            };
        }

        /// <summary>
        /// Maps one data line to an OTA line, for both top-level lines and sublines. It leaves
        /// SubLines to the caller, which is what limits the tree to two levels.
        /// </summary>
        private static OTA.Classes.Definitions.ReservationLine CreateReservationLine(ReserveringRegel regel)
        {
            // Acties is enumerated without a null check, so it must be loaded. PossibleRateplanIds
            // uses a null-conditional operator and is left unmaterialized, so a null
            // PossibleRateplans gives null and the Select runs again each time the result is
            // enumerated. Btw fills both Percentage and Tax, while the separate Percentage field
            // goes to PercentageID.
            var line = new OTA.Classes.Definitions.ReservationLine
            {
                AccommodationId = regel.Accommodatie,
                Actions = regel.Acties.Select(a => new OTA.Classes.Definitions.ReservationLineAction { Id = a.ID, ActionId = a.ActieID, ReservationLineId = a.ReserveringRegelID }).ToList(),
                ArrangementId = regel.ArrangementID,
                CostId = regel.Extrakosten,
                RateplanId = regel.ToegepasteRateplan,
                PossibleRateplanIds = regel.PossibleRateplans?.Select(x => x.ID),
                Percentage = regel.Btw,
                Tax = regel.Btw,
                PercentageID = regel.Percentage,
                ReservationId = regel.Reservering,
                Amount = regel.Aantal,
                ArrangementAccommodationID = regel.ArrangementAccommodatieID,
                AutoLine = regel.Autoregel,
                Calculation = regel.Calculation,
                LineType = (OTA.Classes.Definitions.LineType)regel.RegelSoort,
                Date = regel.Datum,
                RowNumber = regel.Regelnummer,
                Description = regel.Omschrijving,
                Discount = regel.Korting,
                From = regel.KostenVanaf,
                UnitPrice = regel.EenheidPrijs,
                Until = regel.KostenTotEnMet,
                HideOnPrint = regel.HideOnPrint,
                Lock = regel.Lock,
                NumberOfNights = regel.AantalNachten,
                PriceExlusive = regel.PrijsExclusief,
                PriceInclusive = regel.PrijsInclusief,
                ProcessedInEndInvoice = regel.VerwerktInEindafrekening,
                ID = regel.ID,
                ParentID = regel.ParentID
            };

            return line;
        }

        /// <summary>
        /// Builds a new data-model graph from the OTA object. Lines, each line's SubLines,
        /// InformationalLines, Travelers and Payments must all be non-null, because each is
        /// enumerated without a check.
        /// </summary>
        public static Reservering ToReservering(this OTA.Classes.Definitions.Reservation res)
        {
            // The three string ids are parsed back to nullable ints. Null or "" gives null, "42"
            // gives 42, and any other non-numeric text makes int.Parse throw FormatException.
            // ParentID is not set here because the line loops decide it.
            var reservation = new Reservering
            {
                ID = res.Id,
                DatumtijdLaatstGewijzigd = res.DateChanged,
                Volwassen = res.Adults,
                Betaald = res.AmountPayed,
                Aankomstdatum = res.Arrival,
                ProvisieBedrag = res.CommissionAmount,
                Annuleringdatum = res.CancellationDate,
                FactuurNaar = res.InvoiceToOtherAccount,
                OnlineBetalenBedrag = res.OnlinePaymentAmount,
                Aanbetalingbedrag = res.PrePaymentAmount,
                TouroperatorProvisieBedrag = res.TouroperatorProvisionAmount,
                OptieVervaldatum = res.OptionExpirationDate,
                Tag = res.Tag,
                TotaalBtwHoog = res.TotalTaxHigh,
                TotaalbtwOverig = res.TotalTaxOther,
                TotaalBtwNul = res.TotalTaxZero,
                TotaalBtwLaag = res.TotalTaxLow,
                TotaalExclusiefBtw = res.TotalExclusiveTax,
                TotaalInclusiefBtw = res.TotalInclusiveTax,
                TouroperatorID = res.TouroperatorID,
                TouroperatorProvisiePercentage = res.TouroperatorProvisionPercentage,
                CheckinTijd = res.CheckinTime,
                Ingechecked = res.CheckedIn,
                CheckoutTijd = res.CheckoutTime,
                Reserveringnummer = res.ReservationNumber,
                ExternReserveringnummer = res.ExternReservationNumber,
                BronReserveringID = res.SourceReservationId,
                Vertrekdatum = res.Departure,
                Baby = res.Baby,
                Geblokkeerd = res.Blocked,
                Datum = res.BookingDate,
                VerzamelFactuurID = !string.IsNullOrEmpty(res.CollectInvoiceID) ? int.Parse(res.CollectInvoiceID) : (int?)null,
                Kind = res.Child,
                Jongeren = res.Youth,
                Kleur = res.Color,
                ProvisiePercentage = res.CommissionPercentage,
                Bevestigingdatum = res.ConfirmationDate,
                ExcludedTasks = res.ExcludedTasks,
                Vervaldatum = res.ExpireDate,
                ExternalBookkeepingId = res.ExternalBookkeepingId,
                NoodNaam = res.ICEName,
                NoodTelefoonnummer = res.ICENumber,
                Factuurdatum = res.InvoiceDate,
                ProvisieIsBerekendExclusief = res.ProvisieIsCalculatedExlusiveTax,
                PayOnArrival = res.PayOnArrival,
                Vlag = res.Flag,
                GevondenVia = res.FoundBy,
                IsDeleted = res.IsDeleted,
                Vrijveld1 = res.FreeField1,
                Vrijveld2 = res.FreeField2,
                Vrijveld3 = res.FreeField3,
                Vrijveld4 = res.FreeField4,
                Vrijveld5 = res.FreeField5,
                VerwerktInEindafrekening = !string.IsNullOrEmpty(res.HasBeenIncludedInOwnerInvoice) ? int.Parse(res.HasBeenIncludedInOwnerInvoice) : (int?)null,
                VerrekendInEindafrekening = !string.IsNullOrEmpty(res.HasBeenProccessedInOwnerInvoice) ? int.Parse(res.HasBeenProccessedInOwnerInvoice) : (int?)null,
                HouseKeeping1 = res.HouseKeeping1,
                HouseKeeping2 = res.HouseKeeping2,
                HouseKeeping3 = res.HouseKeeping3,
                HouseKeeping4 = res.HouseKeeping4,
                HouseKeeping5 = res.HouseKeeping5,
                HouseKeepingText = res.HouseKeepingText,
                HousekeepingText2 = res.HousekeepingText2,
                HousekeepingText3 = res.HousekeepingText3,
                HousekeepingText4 = res.HousekeepingText4,
                HousekeepingText5 = res.HousekeepingText5,
                Factuurnummer = res.InvoiceNumber,
                Memo = res.Memo,
                MemoIntern = res.MemoIntern,
                OnlineCheckinId = res.OnlineCheckinId,
                OnlineBetalenID = res.OnlinePaymentId,
                OnlineBetaaldType = res.OnlinePaymentType,
                EigenKenmerk = res.OwnTag,
                Betaaldatum = res.PaymentDate,
                Huisdier = res.Pets,
                Aanbetalingsdatum = res.PrePaymentDate,
                Senior = res.Senior,
                Status = res.Status,
                Bron = res.Source,
                HcontrolPin = res.HcontrolPin,
                LanguageId = res.LanguageId
            };

            // Guest.Id is nullable on the OTA side. When either Guest or its Id is missing,
            // KlantID is not assigned, which mirrors the 0 check in ToReservation.
            if (res.Guest?.Id != null)
            {
                reservation.KlantID = res.Guest.Id.Value;
            }
            // FactuurKlantID becomes null when InvoiceGuest or its Id is null.
            reservation.FactuurKlantID = res.InvoiceGuest?.Id;

            reservation.ReserveringRegel = new List<ReserveringRegel>();

            // Top-level lines have Parent and ParentID cleared after mapping, so a stale ParentID
            // on the incoming line cannot attach it under another line. That keeps it matching the
            // Parent == null filter used by ToReservation.
            foreach (var line in res.Lines)
            {
                var reservationLine = CreateReserveringRegel(line);
                reservationLine.Parent = null;
                reservationLine.ParentID = null;
                reservation.ReserveringRegel.Add(reservationLine);

                // Each subline is linked both by the Parent reference and by ParentID. ParentID
                // takes the parent's ID as it stands at this moment, so a parent that has no ID
                // yet passes that value on.
                foreach (var subLine in line.SubLines)
                {
                    var reservationSubLine = CreateReserveringRegel(subLine);
                    reservationSubLine.Parent = reservationLine;
                    reservationSubLine.ParentID = reservationLine.ID;
                    reservationLine.SubRegels.Add(reservationSubLine);
                    // The subline is added both to its parent's SubRegels and to the flat
                    // ReserveringRegel list, so the flat list holds every line, as ToReservation
                    // expects when it reads and filters it.
                    reservation.ReserveringRegel.Add(reservationSubLine);
                }
            }

            // The informational lines have no hierarchy and map straight across.
            reservation.InformationalReservationLines = res.InformationalLines.Select(x => MapInformationalLineToReservationLine(x)).ToList();

            reservation.ReserveringReiziger = new List<ReserveringReiziger>();

            // IdCardType and Gender are cast by numeric value. An IdCardType.Other that came from
            // a null on the way out comes back as the cast Other value, not null.
            foreach (var traveler in res.Travelers)
            {
                reservation.ReserveringReiziger.Add(new ReserveringReiziger
                {
                    Accommodatie = traveler.AccommodationId,
                    Adres = traveler.Address,
                    Aankomst = traveler.Arrival,
                    Plaats = traveler.City,
                    Land = traveler.CountryId,
                    Vertrek = traveler.Departure,
                    Naam = traveler.Name,
                    Geslacht = (Data.Models.Geslacht)traveler.Gender,
                    Telefoon = traveler.Phone,
                    Email = traveler.Email,
                    Geboortedatum = traveler.BirthDate,
                    IdKaart = traveler.IdCard,
                    IdKaartDatum = traveler.IdCardExpiryDate,
                    IdKaartType = (IdKaartType)traveler.IdCardType,
                    Kenteken = traveler.LicencePlate,
                    Postcode = traveler.Zipcode,
                    ID = traveler.ID,
                    Reservering = traveler.ReservationId
                });
            }

            // BetalingVanReservering is taken from the reservation's own Id, not from each
            // payment's PayedByReservation. As a result every payment points at the reservation
            // being built.
            reservation.Betaling = new List<Betaling>();
            foreach (var payment in res.Payments)
            {
                reservation.Betaling.Add(new Betaling
                {
                    ID = payment.Id,
                    CreatedOn = payment.CreatedOn,
                    Bedrag = payment.Amount,
                    Datum = payment.PaymentDate,
                    Via = payment.PaymentType,
                    Referentie = payment.Reference,
                    BetalingVanReservering = res.Id,
                    Journaalpost = payment.JournaalPostId,
                    ExternalBookkeepingId = payment.ExternalBookkeepingId,
                    LastExportBookkeeping = payment.LastExportBookkeeping
                });
            }

            return reservation;
        }

        /// <summary>
        /// Copies an informational line field by field, and LineType is a numeric cast of
        /// RegelSoort. It does not touch any other line and is used through Select by
        /// ToReservation.
        /// </summary>
        public static OTA.Classes.Definitions.InformationalLine MapInformationalReservationLineToInformationalLine(InformationalReservationLine reservationLine)
        {
            var mappedLine = new OTA.Classes.Definitions.InformationalLine();

            mappedLine.ID = reservationLine.ID;
            mappedLine.ReservationId = reservationLine.Reservering;
            mappedLine.ExtraCost = reservationLine.Extrakosten;
            mappedLine.Description = reservationLine.Omschrijving;
            mappedLine.Amount = reservationLine.Aantal;
            mappedLine.NumberOfNights = reservationLine.AantalNachten;
            mappedLine.UnitPrice = reservationLine.EenheidPrijs;
            mappedLine.Discount = reservationLine.Korting;
            mappedLine.Tax = reservationLine.Btw;
            mappedLine.PriceInclusive = reservationLine.PrijsInclusief;
            mappedLine.PriceExlusive = reservationLine.PrijsExclusief;
            mappedLine.RowNumber = reservationLine.Regelnummer;
            mappedLine.AutoLine = reservationLine.Autoregel;
            mappedLine.Lock = reservationLine.Lock;
            mappedLine.Date = reservationLine.Datum;
            mappedLine.HideOnPrint = reservationLine.HideOnPrint;
            mappedLine.PercentageID = reservationLine.Percentage;
            mappedLine.LineType = (OTA.Classes.Definitions.LineType)reservationLine.RegelSoort;
            
            return mappedLine;
        }

        /// <summary>
        /// Reverse of the mapper above, with the same fields and the RegelSoort cast from LineType.
        /// A round trip through both keeps every field these two methods copy.
        /// </summary>
        public static InformationalReservationLine MapInformationalLineToReservationLine(OTA.Classes.Definitions.InformationalLine informationalLine)
        {
            var mappedLine = new InformationalReservationLine();

            mappedLine.ID = informationalLine.ID;
            mappedLine.Reservering = informationalLine.ReservationId;
            mappedLine.Extrakosten = informationalLine.ExtraCost;
            mappedLine.Omschrijving = informationalLine.Description;
            mappedLine.Aantal = informationalLine.Amount;
            mappedLine.AantalNachten = informationalLine.NumberOfNights;
            mappedLine.EenheidPrijs = informationalLine.UnitPrice;
            mappedLine.Korting = informationalLine.Discount;
            mappedLine.Btw = informationalLine.Tax;
            mappedLine.PrijsInclusief = informationalLine.PriceInclusive;
            mappedLine.PrijsExclusief = informationalLine.PriceExlusive;
            mappedLine.Regelnummer = informationalLine.RowNumber;
            mappedLine.Autoregel = informationalLine.AutoLine;
            mappedLine.Lock = informationalLine.Lock;
            mappedLine.Datum = informationalLine.Date;
            mappedLine.HideOnPrint = informationalLine.HideOnPrint;
            mappedLine.Percentage = informationalLine.PercentageID;
            mappedLine.RegelSoort = (Data.Models.RegelSoort)informationalLine.LineType;
            
            return mappedLine;
        }
    }
}
