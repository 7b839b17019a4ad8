using System;
using System.Threading.Tasks;

namespace Garrofen.Messaging.Interfaces
{
	public interface IDispatcher: IDisposable
	{
		/// <summary>
		/// Creates a child container on each call before delivering the request.
		/// </summary>
		Task DispatchInNewContainerAsync<T>(T request) where T : IRequest;
		Task DispatchAsync<T>(T request) where T : IRequest;

		Task<T> DispatchWithResultAsync<T>(IRespondWith<T> message);

		void Dispatch<T>(T request) where T : IRequest;

		T DispatchWithResult<T>(IRespondWith<T> message);

		/// <summary>
		/// Until the returned scope is disposed, handlers resolve from a new child container, so
		/// what a container holds once (the unit of work and its context) lives only that long.
		/// </summary>
		IDisposable BeginScope();
	}
}
