/*
 * Starts the nightly batch by dispatching a MailchimpNightlyBatchRequest and returning the
 * dispatcher's task directly, so the caller awaits the dispatch itself; the dispatcher is disposed
 * together with this controller.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Messaging.Interfaces;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class MailchimpController: BusinessController, IMailchimpController
    {
        private readonly IDispatcher _dispatcher;
        
        public MailchimpController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }


        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public Task MailchimpNightlyBatch()
        {
            return _dispatcher.DispatchAsync(new MailchimpNightlyBatchRequest());
        }
    }
}
