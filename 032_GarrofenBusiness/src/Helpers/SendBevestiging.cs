/*
 * Declares SendBevestiging as an async handler of SendConfirmationRequest that yields a
 * TaskResult, with an empty class body.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Helpers
{
    public class SendBevestiging : IHandleAsync<SendConfirmationRequest, TaskResult>
    {
    }
}
