/*
 * Maps a PaymentProvider value to a new provider instance on every call; None and any unlisted
 * value give null, so callers must check the result before use.
 */
using Garrofen.Business.Interfaces;

namespace Garrofen.Business.Controllers
{
    public class CreatePaymentProvider : ICreatePaymentProvider
    {
        public IPaymentProvider Create(PaymentProvider provider)
        {
            switch (provider)
            {
                case PaymentProvider.None:
                    return null;
                case PaymentProvider.Mollie:
                    return new MolliePaymentProvider();
                case PaymentProvider.Buckaroo:
                    return new BuckarooPaymentProvider();
                case PaymentProvider.Ccv:
                    return new CcvPaymentProvider();
                default:
                    return null;
            }
        }
    }
}
