/*
 * Declares SendFactuur as an async handler of SendInvoiceRequest that yields a TaskResult, with an
 * empty class body.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Helpers
{
    public class SendFactuur : IHandleAsync<SendInvoiceRequest, TaskResult>
    {
    }
}
