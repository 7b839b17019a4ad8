/*
 * Fetches the departures for the day named in the request from the reservation repository and
 * copies each row into a DepartureData. Handle runs the query and guards its result, and
 * CreateReservationData converts the columns. The row layout is the same thirteen-column shape the
 * arrivals handler reads, and the thirteenth column is left out of the output.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Api.Responses;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Builds the asked day's departures (today by default); same row shape as arrivals, but the
    /// key card is not mapped.
    /// </summary>
    public class GetCurrentDeparturesHandler : IHandleAsync<GetCurrentDeparturesRequest, List<DepartureData>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        public GetCurrentDeparturesHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<List<DepartureData>> Handle(GetCurrentDeparturesRequest message)
        {
            var list = new List<DepartureData>();
            // The date goes to the repository unchanged, and the repository alone decides which
            // reservations count as departing on it.
            var listOfReservations = await _UnitOfWork.ReservationRepository.GetCurrentDepartures(message.departureDate);
            // A null or zero-row result keeps the empty list created above, so callers always get
            // a list.
            if (listOfReservations != null && listOfReservations.Count > 0)
            {
                list = CreateReservationData(listOfReservations);
            }
            return list ?? new List<DepartureData>();
        }
        /// <summary>
        /// Builds one DepartureData per row in input order, and the caller must pass a non-null
        /// list.
        /// </summary>
        private List<DepartureData> CreateReservationData(
            List<global::ev<
                    global::System.DateTime, global::System.DateTime, string, string, string,
                    string, string, string, int, string, int?,
                    string, string>> list)

        {
            var result = new List<DepartureData>();
            foreach (var element in list)
            {
                var reservationData = new DepartureData();
                reservationData.Departure = element.V1;
                reservationData.Arrival = element.V2;
                // V3 is text: "318" becomes 318 and null becomes 0, while non-numeric text throws
                // FormatException for the whole call.
                reservationData.ReservationNumber = Convert.ToInt32(element.V3);
                reservationData.LastName = element.V4;
                reservationData.FirstName = element.V5;
                reservationData.ObjectName = element.V6;
                reservationData.Status = element.V7;
                reservationData.Guid = element.V8;
                // The integer in V9 is stored as text, so 12 becomes "12".
                reservationData.RoomStayGuestId = element.V9.ToString();
                // V10 is parsed under the same rules as V3.
                reservationData.ObjectId = Convert.ToInt32(element.V10);
                // Every row must carry a count here, because a null V11 makes .Value throw
                // InvalidOperationException.
                reservationData.CommunicationCount = element.V11.Value;
                reservationData.PaymentCard = element.V12;
                result.Add(reservationData);
            }

            return result;
        }
    }
}
