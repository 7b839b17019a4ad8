/*
 * Returns payment information for a request ID. It picks the payment provider from the first
 * settings row, then asks that provider for the info using the API key taken from the same row.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class GetPaymentInfoRequestHandler : IHandleAsync<GetPaymentInfoRequest, PaymentResult>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreatePaymentProvider _paymentCreator;
        private ILog _log;

        public GetPaymentInfoRequestHandler(IUnitOfWork unitOfWork, ICreatePaymentProvider paymentCreator)
        {
            _unitOfWork = unitOfWork;
            _paymentCreator = paymentCreator;
            _log = LogManager.GetLogger(GetType());
        }

        public Task<PaymentResult> Handle(GetPaymentInfoRequest message)
        {
            var instellingen = _unitOfWork.Instelling.AsNoTracking().FirstOrDefault();
            // When no provider is configured, the value 1 is cast to PaymentProvider and used.
            var payment = _paymentCreator.Create((PaymentProvider)(instellingen.OnlineBetalenProvider ?? 1));
            // The provider's task is returned as is, so the handler itself does not await.
            return payment.GetPaymentInfo(payment.GetApiKey(instellingen), message.Id);
        }
    }
}
