/*
 * Builds allotments for each distinct Webhotelier code and sends them to Webhotelier in one batch.
 * The horizon is the latest price period end, capped at today plus two years minus one day. It
 * groups undeleted accommodations by non-empty Webhotelier code, reads availability for the first
 * accommodation of each group and turns it into allotment records. It then posts the whole list
 * with the client taken from the HTTP client provider. Unlike the Tor pass, it does not filter on
 * online availability and reports no progress.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Garrofen.Shared;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class UpdateAvailabilityNightlyWebhotelierRequestHandler : IHandleAsync<UpdateAvailabilityNightlyWebhotelierRequest>
    {
        readonly ILog _logger;
        readonly IUnitOfWork _unitOfWork;
        readonly IAccommodationController _accommodationController;
        readonly ISettingsController _settings;
        readonly HttpClient _httpClient;

        public UpdateAvailabilityNightlyWebhotelierRequestHandler(
            IUnitOfWork unitOfWork,
            IAccommodationController accommodationController,
            ISettingsController settings,
            IProvideHttpClient httpClient)
        {
            // The client is fetched once per handler instance, typed for Webhotelier, and reused
            // for the final batch post.
            _httpClient = httpClient.GetClient(HttpClientType.Webhotelier);
            _settings = settings;
            _accommodationController = accommodationController;
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }
        public async Task Handle(UpdateAvailabilityNightlyWebhotelierRequest message)
        {
            _logger.Info("UpdateAvailabilityNightlyWebhotelierRequestHandler", message);
            DateTime totEnMet = DateTime.Now.AddYears(1);
            totEnMet = await _unitOfWork.PrijsPeriode.AsNoTracking().MaxAsync(p => p.Tot);
            if (totEnMet > DateTime.Now.AddYears(2).AddDays(-1))
                totEnMet = DateTime.Now.AddYears(2).AddDays(-1);
            Dictionary<string, List<Accommodatie>> accommodaties =
                await _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.WebhotelierCode != null && a.WebhotelierCode != string.Empty && a.IsDeleted == null)
                    .GroupBy(a => a.WebhotelierCode)
                    .ToDictionaryAsync(g => g.Key, g => g.ToList());

            int number = 0;
            List<AllotmentBase> allotments = new List<AllotmentBase>();
            foreach (var item in accommodaties)
            {
                number++;
                // Availability runs from now to the horizon and only for the group's first
                // accommodation; other accommodations sharing the code add nothing to the batch.
                List<Beschikbaarheid> bzlijst = ReserveringLijstController.GetBeschikbaarheid(item.Value.First(), DateTime.Now, totEnMet, _unitOfWork);

                allotments.AddRange(WebhotelierBeheerController.GetAllotment(item.Value.First(), bzlijst, DateTime.Now, totEnMet, _settings.GetSettings(), _accommodationController, _unitOfWork));
            }
            // Nothing is sent inside the loop; every group's allotments go out together in this
            // single call after the loop.
            await WebhotelierBeheerController.BezettingBijwerkenAsync(allotments, _settings.GetSettings(), _httpClient);
        }
    }
}
