/*
 * Input for building a prospect booking, answered with a six-part tuple. The first item is a
 * Reservering, followed by lists of extra costs, dates, ints, rate plans and accommodations with
 * pet counts. The Rateplan alias ties that name to Garrofen.Data.Models, so the tuple uses that
 * type even if another imported namespace also defines a Rateplan.
 */
using Garrofen.Api.Services;
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.Models;
using Rateplan = Garrofen.Data.Models.Rateplan;


namespace Garrofen.Business.Requests
{
    /// <summary>
    /// Haalt informatie op voor het vastleggen van boekingen in de prospecttabel.
    /// </summary>
    public class GetReservationProspectRequest : IRespondWith<Tuple<Reservering, List<ExtraKosten>,
        List<DateTime
        >, List<int>, List<Rateplan>, List<AccommodationWithPetCount>>>

    {
        /// <summary>
        /// Only Accomodations starts as an empty list; ExtraCosts, ArrangementIds and Customer stay
        /// null until set.
        /// </summary>
        public GetReservationProspectRequest()
        {
            Accomodations = new List<Accomodation>();
        }

        public int LanguageId { get; set; }
        public DateTime Arrival { get; set; }
        public DateTime Departure { get; set; }
        public int AccommodationId { get; set; }
        public int GroupId { get; set; }
        /// <summary>
        /// Guest counts are non-nullable, so a count that is not set is 0.
        /// </summary>
        public int Adults { get; set; }
        public int Childs { get; set; }
        public int Youths { get; set; }
        public int Babies { get; set; }
        public int Seniors { get; set; }
        public int Pets { get; set; }
        public string Costs { get; set; }
        public string CostsWithPrice { get; set; }
        public List<ExtraCostSpecification> ExtraCosts { get; set; }
        public string CouponCode { get; set; }
        public string Touroperator { get; set; }
        /// <summary>
        /// The single ArrangementId sits beside the ArrangementIds array at the end of the class;
        /// both can be set on the same request.
        /// </summary>
        public int? ArrangementId { get; set; }
        public int? RateplanId { get; set; }
        public int? PreferenceAccommodation { get; set; }
        public List<Accomodation> Accomodations { get; set; }

        public Klant Customer { get; set; }

        public bool AreEmptyPricesAllowed { get; set; }

        public int[] ArrangementIds { get; set; }
    }
}
