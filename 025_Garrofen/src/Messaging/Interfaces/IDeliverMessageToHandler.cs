/*
 * Contract for handing a request to its handler, either synchronously or asynchronously.
 */
using System;
using System.Threading.Tasks;

namespace Garrofen.Messaging.Interfaces
{
	internal interface IDeliverMessageToHandler : IDisposable
	{
		Task DeliverAsync(object message);

		void Deliver(object message);
	}
}
