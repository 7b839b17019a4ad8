using Garrofen.Business.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Linq;

namespace Garrofen.Business.Handlers
{
    public class GetCountryByNameHandler : IHandle<GetCountryByNameRequest, Land>
    {
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;

        public GetCountryByNameHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Returns null when no country name contains the given text.
        /// </summary>
        public Land Handle(GetCountryByNameRequest message)
        {
            _logger.Info("GetCountryByNameHandler", message);

            // this looks for a partial match of the country name.
            // also, a country can have multiple names, this option only returns the first match found.
            return _UnitOfWork.Land.AsNoTracking().Where(l => l.Landnaam.Contains(message.CountryName)).FirstOrDefault();
        }

    }
}
