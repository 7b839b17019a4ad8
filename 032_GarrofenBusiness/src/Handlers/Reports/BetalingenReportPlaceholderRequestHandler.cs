using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Data.Entity;
using System.Diagnostics.SymbolStore;

namespace Garrofen.Business.Handlers.Reports
{
    public partial class BetalingenReportPlaceholderRequestHandler : IHandle<BetalingenReportPlaceholderRequest, List<BetalingenReportPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;
        private readonly ISettingsController _settings;

        /// <summary>
        /// Only stores the unit of work, the placeholder factory and the settings controller. Their
        /// use is in the rest of this partial class, and none of them is checked for null here.
        /// </summary>
        public BetalingenReportPlaceholderRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders, ISettingsController settings)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
            _settings = settings;
        }
    }
}
