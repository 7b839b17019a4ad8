/*
 * Sends one queued availability change for a single accommodation to AtLeisure and records the
 * outcome on the UpdateChannel entry carried by the message. A request that is too long, or whose
 * end date falls outside the accepted window, is dropped and the entry is left unchanged. A failed
 * send throws instead of counting a retry. The entry is changed in memory only, because this
 * handler never commits.
 */
using System;
using System.Data.Entity;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class UpdateRecentReservationInAtLeisureRequestHandler :
        IHandleAsync<UpdateRecentReservationInAtLeisureRequest>
    {
        private readonly IDispatcher _dispatcher;
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settings;

        private readonly IAccommodationController _accommodationController;

        public UpdateRecentReservationInAtLeisureRequestHandler(IDispatcher dispatcher, IUnitOfWork unitOfWork, ISettingsController settings, IAccommodationController controller)
        {
            _logger = LogManager.GetLogger(GetType());
            _unitOfWork = unitOfWork;
            _dispatcher = dispatcher;
            _settings = settings;
            _accommodationController = controller;
        }

        public async Task Handle(UpdateRecentReservationInAtLeisureRequest message)
        {
            var setting = _settings.GetSettings();
            var r = message.UpdateChannel;
            // The span limit applies only when Until falls in hour 0. For example, a 61-day gap
            // ending at 00:00 returns early, while the same gap ending at 01:00 passes this check.
            if (r.Until.Hour == 0 && (r.Until - r.From).Days > 60)
            {
                return; //it is not possible to sent more than 60 days at once in AtLeisure
            }

            // Until must be later than now and earlier than two years minus two days from now, in
            // local time. Outside that window nothing is sent.
            if (r.Until < DateTime.Now.AddYears(2).AddDays(-2) && r.Until > DateTime.Now)
            {
                var a = _accommodationController.GetById(r.AccommodationId, false, true);
                if (a == null)
                {
                    // A deleted accommodation is recorded as a success with an explanatory message
                    // rather than as an error.
                    r.Success = true;
                    r.SendOn = DateTime.UtcNow;
                    r.Message = "Accommodation is deleted";

                    return;
                }
                _logger.Info(string.Format("Sent allotment to AtLeisure for {0} - {1} for {2}",r.UpdateType, r.UpdateID, setting.Naam));

                if (Garrofen.ReserveringsProgramma.Controllers.AtLeisureBeheerController.SetAvailabilityForReservation(a,r.From, r.Until, false))
                {
                    r.Success = true;
                    r.SendOn = DateTime.UtcNow;
                }
                else
                {
                    // A false result from AtLeisure surfaces as an exception, so RetryCount is not
                    // touched here.
                    throw new Exception(String.Format("UpdateRecentReservationInAtLeisureRequest not succeeded for {0}",message.UpdateChannel.ID));
                }
            }
        }
    }
}
