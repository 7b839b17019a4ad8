/*
 * Exposes one synchronisation step, which dispatches a SyncLegionellaRequest and awaits it,
 * leaving the work to its handler; the dispatcher is disposed together with this controller.
 */
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class LegionellaDossierController : BusinessController, ILegionellaDossierController
    {
        private readonly IDispatcher _dispatcher;

        public LegionellaDossierController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public async Task Sync()
        {
            await _dispatcher.DispatchAsync(new SyncLegionellaRequest());
        }
    }
}
