/*
 * Declares a disposable contract with one parameterless asynchronous nightly batch operation.
 */
using System;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IMailchimpController : IDisposable
	{
        Task MailchimpNightlyBatch();
	}
}
