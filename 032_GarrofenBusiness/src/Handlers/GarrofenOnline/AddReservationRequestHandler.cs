/*
 * Converts an incoming reservation entity into a submit request for the reservation controller,
 * waits for that submission to finish and returns the reservation the controller produced. Guest
 * counts, customer details and free fields are copied over. The accommodation and rate plan come
 * from the first reservation line that has an accommodation. Optional extra-cost lines are packed
 * into one comma-separated string. Every submission asks for no mail to be sent and for the sold
 * status.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Business.Handlers.GarrofenOnline
{
    public class AddReservationRequestHandler : IHandle<AddReservationRequest, Reservering>
    {
        private readonly IReservationController _reservationController;

        public AddReservationRequestHandler(IReservationController reservationController)
        {
            _reservationController = reservationController;
        }

        /// <summary>
        /// Blocks on the controller's task through Result, so the caller waits synchronously until
        /// the submission has completed before the reservation is returned.
        /// </summary>
        public Reservering Handle(AddReservationRequest message)
        {
            SubmitReservationRequest submitReq = new SubmitReservationRequest();
            submitReq.Comments = message.Reservering.Memo;
            submitReq.Arrival = message.Reservering.Aankomstdatum;
            submitReq.Departure = message.Reservering.Vertrekdatum;
            submitReq.Adults = message.Reservering.Volwassen;
            // Missing counts for children, youths, babies, pets and seniors become 0, while the
            // adult count is copied as it is.
            submitReq.Childs = message.Reservering.Kind ?? 0;
            submitReq.Youths = message.Reservering.Jongeren ?? 0;
            submitReq.Babies = message.Reservering.Baby ?? 0;
            submitReq.Pets = message.Reservering.Huisdier ?? 0;
            submitReq.Seniors = message.Reservering.Senior ?? 0;

            string comment = string.Empty;
            // Takes only extra lines whose linked extra cost is not marked to be added always, so
            // costs that are always added are left out of the cost string.
            List<ReserveringRegel> reserveringRegels = message.Reservering.ReserveringRegel.Where(rr => rr.RegelSoort == RegelSoort.Extra && rr.ExtraKosten1.AltijdToevoegen == false).ToList();

            foreach (ReserveringRegel reserveringRegel in reserveringRegels)
            {
                // Each line adds its extra-cost id and quantity. For example, lines with ids 12
                // and 15 and quantities 2 and 1 give "12,2,15,1," before trimming.
                comment += reserveringRegel.Extrakosten.Value.ToString() + "," + reserveringRegel.Aantal.ToString() + ",";
            }
            if (comment.Length > 0)
            {
                // Drops the trailing comma, so the example becomes "12,2,15,1". With no matching
                // lines the string stays empty and Remove is skipped.
                comment = comment.Remove(comment.Length - 1);
            }
            submitReq.Costs = comment;
            submitReq.CustomerSalutation = message.Reservering.Klant.Aanhef;
            submitReq.CustomerFirstName = message.Reservering.Klant.Voornaam;
            submitReq.CustomerMiddleName = message.Reservering.Klant.Tussenvoegsel;
            submitReq.CustomerLastName = message.Reservering.Klant.Achternaam;
            submitReq.CustomerStreet = message.Reservering.Klant.Straat;
            submitReq.CustomerHousenumber = message.Reservering.Klant.Huisnummer;
            submitReq.CustomerHousenumberAddition = message.Reservering.Klant.HuisnummerToevoeging;
            submitReq.CustomerPhone = message.Reservering.Klant.TelefoonThuis;
            submitReq.CustomerMobile = message.Reservering.Klant.TelefoonMobiel;
            submitReq.CustomerEmail = message.Reservering.Klant.Email;
            submitReq.CustomerPostalCode = message.Reservering.Klant.Postcode;
            submitReq.CustomerCity = message.Reservering.Klant.Woonplaats;
            submitReq.CustomerCountry = message.Reservering.Klant.Land;

            // First throws when no reservation line carries an accommodation, so at least one such
            // line is required. The same first line also supplies the rate plan further down.
            int? accommodationID = message.Reservering.ReserveringRegel.First(rr => rr.Accommodatie.HasValue).Accommodatie;
            if (accommodationID.HasValue)
                submitReq.AccommodationId = accommodationID.Value;

            submitReq.ExternalReservationNumber = message.Reservering.ExternReserveringnummer;
            submitReq.FreeField1 = message.Reservering.Vrijveld1;
            submitReq.FreeField2 = message.Reservering.Vrijveld2;
            submitReq.FreeField3 = message.Reservering.Vrijveld3;
            submitReq.FreeField4 = message.Reservering.Vrijveld4;
            submitReq.FreeField5 = message.Reservering.Vrijveld5;

            submitReq.ArrangementId = message.Reservering.ArrangementID;
            submitReq.RateplanId = message.Reservering.ReserveringRegel.First(rr => rr.Accommodatie.HasValue).ToegepasteRateplan;

            // A reservation without a tour operator sends an empty name instead of null.
            submitReq.TouroperatorName = message.Reservering.Touroperator != null ? message.Reservering.Touroperator.Naam : string.Empty;
            submitReq.Source = message.Reservering.Bron;
            submitReq.SkipSendMail = true;
            submitReq.ReservationStatusForGarrofen = ReserveringStatus.Verkocht;
            submitReq.KlantId = message.Reservering.KlantID;

            var userResult = _reservationController.SubmitReservation(submitReq).Result;
            return userResult.Reservering;
        }
    }
}
