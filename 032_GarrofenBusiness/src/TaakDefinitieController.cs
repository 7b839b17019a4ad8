/*
 * Returns every task definition by sending one request through the injected dispatcher
 * synchronously, so the caller blocks until the result list arrives. Disposing the controller also
 * disposes that dispatcher.
 */
using System.Collections.Generic;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class TaakDefinitieController : BusinessController, ITaakDefinitieController
    {
        private readonly IDispatcher _dispatcher;

        public TaakDefinitieController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public List<TaakDefinitie> GetAllTaakDefinities()
        {
            return _dispatcher.DispatchWithResult(new GetAllTaakDefenitiesRequest());
        }
    }
}
