/*
 * For every accommodation linked to a Legionella location, this keeps a remote vacancy in step
 * with how long ago the accommodation last had an overnight stay. Handle loads the matching
 * accommodations and decides per accommodation, from the whole days since that stay, whether to
 * create or refresh a vacancy or to send the "true" update. CreateVacancy and FindVacancyAsync
 * share one lazily filled vacancy list, which lasts for the handler instance. Changed IDs and
 * timestamps go on the accommodation through the unit of work, which is committed after each
 * accommodation.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Legionella;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;
using static Garrofen.Legionella.LegionellaHelper;

namespace Garrofen.Business.Handlers
{
    public partial class SyncLegionellaRequestHandler : IHandleAsync<SyncLegionellaRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settingsController;
        private readonly ILog _logger;
        /// <summary>
        /// Filled on the first FindVacancyAsync call and reused after that, so later lookups in the
        /// same run search one fetched list.
        /// </summary>
        private List<Vacancy> _allVacancies;
        private readonly HttpClient _httpClient;
        public SyncLegionellaRequestHandler(IUnitOfWork unitOfWork, ISettingsController settings, IProvideHttpClient httpClient)
        {
            // One client of the Legionella kind is taken here and shared by every
            // per-accommodation client built in Handle.
            _httpClient = httpClient.GetClient(HttpClientType.Legionella);
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
            _settingsController = settings;
        }
        
        public async Task Handle(SyncLegionellaRequest message)
        {
            // Selects accommodations not flagged deleted (IsDeleted null), not marked IsObject,
            // with a non-empty API key and a nonzero location ID.
            var accommodaties = _unitOfWork.Accommodatie
                .FindWhere(a => a.IsDeleted == null &&
                a.IsObject == false &&
                a.LegionellaApiKey != null && a.LegionellaApiKey != String.Empty &&
                a.LegionellaLocationID != 0).ToList();

            if (accommodaties.Any())
            {
                // Runs before the loop, which reads each accommodation's LaatsteOvernachting.
                Garrofen.ReserveringsProgramma.Controllers.AccommodatieLijstController.FillLaatsteOvernachting(accommodaties, _unitOfWork);
                foreach (var acc in accommodaties)
                {
                    try
                    {
                        // Also skips keys made only of whitespace, which the query above lets
                        // through.
                        if (string.IsNullOrWhiteSpace(acc.LegionellaApiKey) || acc.LegionellaLocationID == 0)
                        {
                            continue;
                        }

                        ServiceStack.JsonHttpClient client = Legionella.LegionellaHelper.GetLegionellaClient(acc, _httpClient);
                        // The cast truncates, so 6.9 days counts as 6.
                        int daysSinceLastOvernachting = (int)(DateTime.UtcNow - acc.LaatsteOvernachting.Value.ToUniversalTime()).TotalDays;
                        // With no vacancy ID, or a last update over 7 days ago, a stay 8 or more
                        // days back triggers CreateVacancy. For example, 10 days with an update 3
                        // days ago falls through every branch, while 14 days reaches the weekly
                        // branch below.
                        if (daysSinceLastOvernachting > 7 && (acc.LegionellaID.HasValue == false || (DateTime.UtcNow - acc.LastLegionellaUpdate.Value).TotalDays > 7))
                        {
                            await CreateVacancy(client, acc);
                        }
                        else if (daysSinceLastOvernachting > 0 && daysSinceLastOvernachting % 7 == 0)
                        {
                            await CreateVacancy(client, acc);
                        }
                        else if (daysSinceLastOvernachting == 0)
                        {
                            Vacancy vacancy = null;
                            if (acc.LegionellaID.HasValue)
                            {
                                vacancy = await Legionella.LegionellaHelper.GetVacancyAsync(client, acc.LegionellaID.Value);
                            }
                            else
                            {
                                // With no stored ID, the vacancy is looked up by name, and any
                                // match is linked to the accommodation.
                                vacancy = await FindVacancyAsync(client, acc);

                                if (vacancy != null)
                                {
                                    acc.LegionellaID = vacancy.id;
                                    acc.LastLegionellaUpdate = DateTime.UtcNow;
                                    _unitOfWork.Accommodatie.Update(acc);
                                }
                            }

                            // The PUT with true is sent only while the vacancy's finished flag is
                            // false.
                            if (vacancy != null && !vacancy.finished)
                            {
                                await Legionella.LegionellaHelper.PutVacancyAsync(client, true, acc.LegionellaID.Value);
                                acc.LastLegionellaUpdate = DateTime.UtcNow;
                            }
                        }
                        
                        client = null;
                    }
                    catch (Exception ex)
                    {
                        // The error is logged and the loop goes on, so one failing accommodation
                        // does not stop the rest.
                        _logger.Fatal($"SyncLegionellaRequestHandler Failed for {acc.Naam} in {_settingsController.GetSettings().Naam}", ex);
                    }

                    // Commits even after an exception, so changes made before the failure are
                    // still saved.
                    _unitOfWork.Commit();
                }

            }
        }

        /// <summary>
        /// With no stored ID this POSTs a vacancy named after the accommodation. If the POST
        /// throws, it falls back to a name lookup and keeps any match. With an ID, a vacancy that
        /// still exists gets the PUT with false, and a missing one is replaced by a new POST whose
        /// ID is stored.
        /// </summary>
        private async Task CreateVacancy(ServiceStack.JsonHttpClient client, Accommodatie acc)
        {
            if (acc.LegionellaID.HasValue == false)
            {
                Vacancy newVacancy = null;
                try
                {
                    newVacancy = await Legionella.LegionellaHelper.PostVacancy(client, acc.Naam);
                }
                catch
                {
                    newVacancy = await FindVacancyAsync(client, acc);
                }

                if (newVacancy != null)
                {
                    acc.LegionellaID = newVacancy.id;
                    acc.LastLegionellaUpdate = DateTime.UtcNow;
                    this._unitOfWork.Accommodatie.Update(acc);
                }
            }
            else
            {
                var vJob = await Legionella.LegionellaHelper.GetVacancyAsync(client, acc.LegionellaID.Value);
                if (vJob != null)
                {
                    await Legionella.LegionellaHelper.PutVacancyAsync(client, false, acc.LegionellaID.Value);
                    acc.LastLegionellaUpdate = DateTime.UtcNow;
                }
                else
                {
                    var newVacancy = await Legionella.LegionellaHelper.PostVacancy(client, acc.Naam);
                    acc.LegionellaID = newVacancy.id;
                    acc.LastLegionellaUpdate = DateTime.UtcNow;
                    _unitOfWork.Accommodatie.Update(acc);
                }
            }
        }

        /// <summary>
        /// Returns the first cached vacancy whose description equals the accommodation name, or
        /// null if there is none.
        /// </summary>
        private async Task<Vacancy> FindVacancyAsync(ServiceStack.JsonHttpClient client, Accommodatie acc)
        {
            if (_allVacancies == null)
            {
                this._allVacancies = await Legionella.LegionellaHelper.GetVacanciesAsync(client);
            }

            var foundVacancy = this._allVacancies.Where(v => v.description == acc.Naam).FirstOrDefault();
            return foundVacancy;
        }
    }
}
