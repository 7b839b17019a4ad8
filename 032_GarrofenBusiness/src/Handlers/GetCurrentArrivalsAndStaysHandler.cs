/*
 * Fetches one day's arrivals and stays from the unit of work's reservation repository and copies
 * every returned row, column by column, onto a response item. Handle runs the query and falls back
 * to an empty list. CreateReservationData does the per-row conversion, parsing some text columns
 * as numbers and turning one integer column into text.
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
    /// Builds the arrivals-and-stays list for the asked day, turning each repository row
    /// into a ReservationData that carries the key card.
    /// </summary>
    public class GetCurrentArrivalsAndStaysHandler : IHandleAsync<GetCurrentArrivalsAndStaysRequest, List<ReservationData>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        public GetCurrentArrivalsAndStaysHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher)
        {
            _UnitOfWork = unitOfWork;
            // The logger is keyed to the runtime type, so a subclass would log under its own name.
            _log = LogManager.GetLogger(GetType());
        }
        public async Task<List<ReservationData>> Handle(GetCurrentArrivalsAndStaysRequest message)
        {
            var list = new List<ReservationData>();
            // The day is passed through to the repository; each row's V1 is the departure date
            // and V2 the arrival date, in that order.
            var arrivalAndStayList = await _UnitOfWork.ReservationRepository.GetCurrentAriivalsOrStays(message.FromDate);
            // A null or empty result skips the mapping, so the caller gets an empty list and never
            // null.
            if (arrivalAndStayList != null && arrivalAndStayList.Count > 0)
            {
                list = CreateReservationData(arrivalAndStayList);
            }

            return list ?? new List<ReservationData>();
        }
        /// <summary>
        /// Produces exactly one item per row, in the repository's order; the list must not be null,
        /// since foreach over null throws NullReferenceException.
        /// </summary>
        private List<ReservationData> CreateReservationData(
            List<global::ev<
                    global::System.DateTime, global::System.DateTime, string, string, string,
                    string, string, string, int, string, int?,
                    string, string>> list)

        {
            var result = new List<ReservationData>();
            foreach (var element in list)
            {
                var reservationData = new ReservationData();
                reservationData.Departure = element.V1;
                reservationData.Arrival = element.V2;
                // V3 arrives as text: Convert.ToInt32 turns "1042" into 1042 and null into 0, and
                // it throws FormatException on non-numeric text, which fails the whole request.
                reservationData.ReservationNumber = Convert.ToInt32(element.V3);
                reservationData.LastName = element.V4;
                reservationData.FirstName = element.V5;
                reservationData.ObjectName = element.V6;
                reservationData.Status = element.V7;
                reservationData.Guid = element.V8;
                // V9 goes the other way, from int to string: 7 becomes "7".
                reservationData.RoomStayGuestId = element.V9.ToString();
                // V10 follows the same parsing rule as V3.
                reservationData.ObjectId = Convert.ToInt32(element.V10);
                // V11 must hold a value, because .Value on a null int? throws
                // InvalidOperationException and aborts the entire list.
                reservationData.CommunicationCount = element.V11.Value;
                reservationData.PaymentCard = element.V12;
                reservationData.KeyCard = element.V13;

                result.Add(reservationData);
            }

            return result;
        }
    }
}
