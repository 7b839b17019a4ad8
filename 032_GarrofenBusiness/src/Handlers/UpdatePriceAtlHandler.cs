/*
 * Updates AtLeisure prices for a single accommodation. It looks the accommodation up by the
 * channel's AccommodationId and hands it to the nightly price handler.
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
    public class UpdatePriceAtlHandler: IHandleAsync<UpdatePriceAtl>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settings;
        private readonly IDispatcher _dispatcher;

        public UpdatePriceAtlHandler(ISettingsController settings, IUnitOfWork unitOfWork, IDispatcher dispatcher)
        {
            _unitOfWork = unitOfWork;
            _settings = settings;
            _dispatcher = dispatcher;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(UpdatePriceAtl message)
        {
            // The nightly handler is built directly from this handler's settings, unit of work and
            // dispatcher, so both work on the same unit of work.
            var handler = new UpdatePricesNightlyAtlRequestHandler(_settings, _unitOfWork, _dispatcher);
            var accommodation = _unitOfWork.Accommodatie.FindById(message.UpdateChannel.AccommodationId);
            // The request sets only Accommodatie, using the looked-up entity; its other properties
            // keep their defaults.
            await handler.Handle(new UpdatePricesNightlyAtlRequest {Accommodatie = accommodation});
        }
    }
}
