namespace Garrofen.Business.Handlers.Taken
{
    using Garrofen.Business.Helpers;
    using Garrofen.Business.Interfaces;
    using Garrofen.Business.Interfaces.Helpers;
    using Garrofen.Business.Interfaces.Requests;
    using Garrofen.Data.Interfaces;
    using Garrofen.Data.Models;
    using Garrofen.Messaging.Interfaces;
    using ServiceStack.Caching;
    using ServiceStack.Logging;
    using System;
    using System.Collections.Generic;
    using System.Data.Entity;
    using System.Linq;
    using System.Threading.Tasks;
    using Z.EntityFramework.Plus;

    /// <summary>
    /// Runs open tasks that are in a start status, each reservation, template and standard-task
    /// combination at most once per call.
    /// </summary>
    public class ExecuteTasksRequestHandler : IHandleAsync<ExecuteTasksRequest>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IProvideTaskexecutor _taskprovider;
        private readonly ISettingsController _settings;
        private readonly ILog _logger;

        public ExecuteTasksRequestHandler(IUnitOfWork unitOfWork, IProvideTaskexecutor taskprovider, ISettingsController settings)
        {
            _UnitOfWork = unitOfWork;
            _taskprovider = taskprovider;
            _settings = settings;

            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ExecuteTasksRequest message)
        {
            // Executability checks are done in Amsterdam local time.
            var timezone = System.TimeZoneInfo.FindSystemTimeZoneById("Europe/Amsterdam");

            var items = new List<(int, int?, int?)>();

            foreach (var taak in await _UnitOfWork.Taak.AsNoTracking().IncludeOptimizedByPath("Status1")
                .Where(t => t.TaakStatusId == (int)Garrofen.Business.Interfaces.Models.TaakStatus.Open && t.Status1.IsBeginstatus)
                .ToListAsync())
            {
                var currentItem = (taak.ReserveringsID, taak.ReserveringsDossierTemplateID, taak.StandaardTaakID);

                // Duplicates are skipped even when the first task of that combination turned out
                // not to be executable.
                if (!items.Any(t => t.Item1 == currentItem.Item1 && t.Item2 == currentItem.Item2 && t.Item3 == currentItem.Item3))
                {
                    items.Add(currentItem);

                    if (await _taskprovider.IsExecutableAsync(timezone, taak.StandaardTaakID, taak.ReserveringsID, taak.ID))
                    {
                        try {
                            var taakResult = await _taskprovider.ExecuteAsync(taak.StandaardTaakID, taak.ReserveringsID.GetValueOrDefault(), message.CheckCondition, taak.ID);

                            // Only a failed result is written back, by appending the message to
                            // the task description.
                            if (taakResult != default && taakResult.Result == DossierCreateResults.Failed)
                            {
                                taak.Omschrijving += $"\n\n{taakResult.Message}\n --[Systeem]";
                                await _UnitOfWork.Taak.UpdateAsync(taak);
                            }
                        }
                        catch (Exception e) {
                            // Not logging this because we do too many requests..
                        }
                    }
                }
            }
        }
    }
}
