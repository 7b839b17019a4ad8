/*
 * Triggers synchronisation jobs, each by sending its own request through the dispatcher; only
 * SyncTapKey's request carries data, the owner account id. Most are dispatched asynchronously and
 * awaited, but SyncHcontrol and SyncCat use the synchronous Dispatch and block until it returns.
 * The dispatcher is disposed together with this controller.
 */
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class TDToolsController : BusinessController, ITDToolsController
    {
        private readonly IDispatcher _dispatcher;

        public TDToolsController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public async Task SyncFacility2()
        {
            await _dispatcher.DispatchAsync(new SyncFacility2Request());
        }

        public void SyncHcontrol()
        {
            _dispatcher.Dispatch(new SyncHcontrolRequest());
        }

        public void SyncCat()
        {
            _dispatcher.Dispatch(new SyncCatRequest());
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public async Task SyncKeyplan()
        {
            await _dispatcher.DispatchAsync(new SyncKeyplanRequest());
        }

        /// <summary>
        /// The owner account id is copied into the request as given, with no check here.
        /// </summary>
        public async Task SyncTapKey(string ownerAccountId)
        {
            await _dispatcher.DispatchAsync(new SyncTapKeyRequest { OwnerAccountId = ownerAccountId });
        }

        public async Task SyncStEnD()
        {
            await _dispatcher.DispatchAsync(new SyncStEnDRequest());
        }
    }
}
