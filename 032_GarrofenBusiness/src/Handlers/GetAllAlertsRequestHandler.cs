/*
 * Loads every alert whose DeletedOn is null, read without change tracking, and maps each one to
 * the business Alert model. The stored message becomes a readable description through a parser
 * that the factory picks by the alert's type. The async and sync Handle methods run the same query
 * and hand the loaded list to MapToAlert, so both paths return the same shape.
 */
using Garrofen.Business.Alerts.Parsers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class GetAllAlertsRequestHandler : IHandleAsync<GetAllAlertsRequest, IEnumerable<Alert>>, IHandle<GetAllAlertsRequest, IEnumerable<Alert>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IMessageParserFactory _messageParserFactory;
        private readonly ILog _logger;

        public GetAllAlertsRequestHandler(
            IUnitOfWork unitOfWork,
            IMessageParserFactory messageParserFactory)
        {
            _unitOfWork = unitOfWork;
            _messageParserFactory = messageParserFactory;
            _logger = LogManager.GetLogger(GetType());
        }


        public async Task<IEnumerable<Alert>> Handle(GetAllAlertsRequest message)
        {
            // ToListAsync runs the query at once, so the logged count below is the real number of
            // rows loaded.
            var results = await _unitOfWork.Alert.AsNoTracking()
                .Where(u => u.DeletedOn == null).ToListAsync();

            _logger.Debug($"Returning {results.Count} alerts");

            return MapToAlert(results);
        }

        /// <summary>
        /// This is an explicit interface implementation, so the synchronous version is reached only
        /// through an IHandle reference, not through the class itself.
        /// </summary>
        IEnumerable<Alert> IHandle<GetAllAlertsRequest, IEnumerable<Alert>>.Handle(GetAllAlertsRequest message)
        {
            var results = _unitOfWork.Alert.AsNoTracking()
                .Where(u => u.DeletedOn == null)
                .ToList();

            _logger.Debug($"Returning {results.Count} alerts");

            return MapToAlert(results);
        }

        /// <summary>
        /// The result is a lazy Select, so the parser factory runs again for each alert every time
        /// the sequence is enumerated. A null Module stays null instead of being cast.
        /// </summary>
        private IEnumerable<Alert> MapToAlert(List<Models.Alert> results)
        {
            return results.Select(r => new Alert
            {
                Description = _messageParserFactory.Create((AlertType)r.AlertType)
                    .TranslateToUserFiendlyMessage(r.Message, r.ObjectID),
                AlertType = (AlertType)r.AlertType,
                Module = r.Module.HasValue ? (GarrofenModule?)r.Module.Value : null,
                ID = r.ID,
                CreatedOn = r.CreatedOn,
                DeletedOn = r.DeletedOn,
                ObjectID = r.ObjectID
            });
        }

    }
}
