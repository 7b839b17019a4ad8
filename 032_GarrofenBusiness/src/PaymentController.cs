/*
 * Wraps a payment in an update request, awaits the dispatcher and returns the Payment it produces;
 * Dispose releases the dispatcher.
 */
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using Garrofen.Dto;

namespace Garrofen.Business
{
    public class PaymentController : BusinessController, IPaymentController
    {
        private readonly IDispatcher _dispatcher;

        public PaymentController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public async Task<Payment> UpdatePayment(Payment payment)
        {
            // The incoming payment is placed on the request unchanged; the returned Payment comes
            // from the dispatcher, not from this argument.
            var updatePayment = new UpdatePaymentRequest
            {
                Payment = payment
            };

            var result = await _dispatcher.DispatchWithResultAsync(updatePayment);

            return result;
        }
    }
}
