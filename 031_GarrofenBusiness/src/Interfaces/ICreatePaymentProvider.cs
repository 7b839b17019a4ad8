/*
 * Declares a factory that returns an IPaymentProvider for a given PaymentProvider value.
 */
namespace Garrofen.Business.Interfaces
{
    public interface ICreatePaymentProvider
    {
        IPaymentProvider Create(PaymentProvider provider);
    }
}
