/*
 * Loads every task not yet marked Uitgevoerd, without change tracking, and walks them in the order
 * the query returns them. A tuple list remembers each (ReservationId, TaakDefinitieId, PaymentId)
 * combination already seen, and only the first task of each combination can run. A due task is run
 * through the task provider, and its outcome is written back and committed on its own.
 */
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
    /// Runs open tasks that are due (of the definition TaskId when given), each reservation,
    /// definition and payment combination at most once per call, and records the outcome.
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
            // The first task of a combination is recorded even when it is not due, so a due
            // duplicate is skipped. For example, tasks A and B both have (5, 3, null), A is due
            // tomorrow, B was due yesterday and A comes first: neither task runs in this call.
            var items = new List<(int?, int, int?)>();

            foreach (var taak in await _UnitOfWork.Taak.AsNoTracking()
                .Where(t => !t.Uitgevoerd && (message.TaskId == null || t.TaakDefinitieId == message.TaskId))
                .ToListAsync())
            {
                var currentItem = (taak.ReservationId, taak.TaakDefinitieId, taak.PaymentId);

                // Two nullable items compare equal when both are null, so tasks without a
                // reservation or payment still group together.
                if (!items.Any(t => t.Item1 == currentItem.Item1 && t.Item2 == currentItem.Item2 && t.Item3 == currentItem.Item3))
                {
                    items.Add(currentItem);

                    if (taak.UitvoerDatum <= DateTime.UtcNow)
                    {
                        try {
                            var taakResult = await _taskprovider.ExecuteTask(taak);

                            // The outcome is recorded on the task (Resultaat holds 255 characters),
                            // so it is not run again.
                            var resultaat = taakResult?.Message ?? "";
                            taak.Uitgevoerd = true;
                            // A null result counts as failed and gets an empty Resultaat.
                            taak.Geslaagd = taakResult?.success == true;
                            taak.Resultaat = resultaat.Length > 255 ? resultaat.Substring(0, 255) : resultaat;
                            // The task is untracked, so it is passed to UpdateAsync explicitly.
                            // Committing after each task keeps the earlier outcomes if a later
                            // task throws.
                            await _UnitOfWork.Taak.UpdateAsync(taak);
                            await _UnitOfWork.CommitAsync();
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
