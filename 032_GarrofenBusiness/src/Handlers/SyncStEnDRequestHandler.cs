using System.Net.Http;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Events;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public partial class SyncStEnDRequestHandler : IHandleAsync<SyncStEnDRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly ISettingsController _settingsController;
        private readonly IPublishEvent _eventPublisher;
        private static HttpClient _httpClient;

        public SyncStEnDRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController,
            IProvideHttpClient provideHttpClient , IPublishEvent eventPublisher)
        {
            _unitOfWork = unitOfWork;
            _settingsController = settingsController;
            _eventPublisher = eventPublisher;
            if (_httpClient == null)
            {
                _httpClient = new HttpClient();
            }
            _logger = LogManager.GetLogger(GetType());
        }
    }
}
