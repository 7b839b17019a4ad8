/*
 * Declares a disposable contract that takes a Payment and asynchronously returns one; the using
 * alias makes Payment mean the Garrofen.Dto type.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Data;
using Garrofen.Dto;
using Payment = Garrofen.Dto.Payment;

namespace Garrofen.Business.Interfaces
{
    public interface IPaymentController : IDisposable
	{
        Task<Payment> UpdatePayment(Payment payment);
    }
}
