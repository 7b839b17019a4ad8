/*
 * Routes messages to handlers resolved from Unity. Requests without a result go through the
 * injected deliverer. Messages that carry a result are matched here to a two-argument handler,
 * closed over the message's runtime type and response type, then invoked by reflection. Resolves
 * use _container, a child of the injected container, which BeginScope and
 * DispatchInNewContainerAsync replace with deeper children.
 */
using System;
using System.Reflection;
using System.Threading.Tasks;
using Garrofen.Messaging.Interfaces;
using Unity;

namespace Garrofen.Infrastructure.Messaging
{
	internal class Dispatcher : IDispatcher
	{
		protected readonly IDeliverMessageToHandler _messageDeliverer;
		/// <summary>
		/// Format slots: {0} is the message type's full name and {1} the response type's full name.
		/// </summary>
		protected readonly string errorMessage = "No Handler found for Request of type {0}, check if the handler exists and if it is registered in unity with the interface IHandleAsync<{0}, {1}>";
		public Dispatcher(IUnityContainer container, IDeliverMessageToHandler messageDeliverer)
		{
			// Disposing this dispatcher disposes this child, not the injected container.
			_container = container.CreateChildContainer();
			_messageDeliverer = messageDeliverer;
		}

		public void Dispatch<T>(T request) where T : IRequest
		{
			_messageDeliverer.Deliver(request);
		}

		public T DispatchWithResult<T>(IRespondWith<T> message)
		{
			if (message == null)
			{
				throw new ArgumentNullException(nameof(message));
			}

			var messageType = message.GetType();
			var responseType = typeof(T);
			// For example, a GetUser message implementing IRespondWith<User> yields
			// IHandle<GetUser, User>; the runtime type is used, not any declared base type.
			var handlerType = typeof(IHandle<,>).MakeGenericType(messageType, responseType);
			var handlerHandleMethod = handlerType.GetMethod("Handle");

			try
			{
				var handlerInstance = _container.Resolve(handlerType);
				if (handlerInstance == null)
				{
					throw new InvalidOperationException(string.Format(errorMessage, messageType.FullName, responseType.FullName));
				}

				return (T)handlerHandleMethod.Invoke(handlerInstance, new object[] { message });

			}
			catch (ResolutionFailedException e)
			{
				throw new InvalidOperationException(string.Format(errorMessage, messageType.FullName, responseType.FullName), e);
			}
			catch (TargetInvocationException tie)
			{
				if (tie.InnerException != null)
				{
					// Handlers invoked by reflection have their exceptions wrapped, so this passes
					// the handler's own exception on to the caller.
					throw tie.InnerException;
				}
				throw;
			}
		}

		public async Task DispatchAsync<T>(T request) where T : IRequest
		{
			await _messageDeliverer.DeliverAsync(request);
		}

		public async Task<T> DispatchWithResultAsync<T>(IRespondWith<T> message)
		{
			if (message == null)
			{
				throw new ArgumentNullException(nameof(message));
			}

			var messageType = message.GetType();
			var responseType = typeof(T);
			var handlerType = typeof(IHandleAsync<,>).MakeGenericType(messageType, responseType);
			var handlerHandleMethod = handlerType.GetMethod("Handle");

			try
			{
				var handlerInstance = _container.Resolve(handlerType);
				if (handlerInstance == null)
				{
					throw new InvalidOperationException(string.Format(errorMessage, messageType.FullName, responseType.FullName));
				}

				// A fault of the handler's task comes out of the await as the handler threw it.
				var task = (Task<T>)handlerHandleMethod.Invoke(handlerInstance, new object[] { message });

				return await task;

			}
			catch (ResolutionFailedException e)
			{
				throw new InvalidOperationException(string.Format(errorMessage, messageType.FullName, responseType.FullName), e);
			}
		}

		public async Task DispatchInNewContainerAsync<T>(T request) where T : IRequest
		{
			// Each call nests one more child under the current container and keeps it as
			// _container for every later resolve in this instance.
			_container = _container.CreateChildContainer();
			await DispatchAsync(request);
		}

		/// <summary>
		/// Disposing the scope disposes its child container, with the handlers' unit of work, and
		/// puts the previous container back.
		/// </summary>
		public IDisposable BeginScope()
		{
			var outer = _container;
			var scope = outer.CreateChildContainer();
			_container = scope;
			// _container is restored before the child is disposed, so it never points at a
			// disposed container.
			return new DispatcherScope(() => { _container = outer; scope.Dispose(); });
		}

		public void Dispose()
		{
			_messageDeliverer?.Dispose();
			_container.Dispose();
		}
		protected IUnityContainer _container ;
	}
}
