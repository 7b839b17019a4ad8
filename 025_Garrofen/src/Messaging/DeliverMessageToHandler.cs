/*
 * Delivers a request to the one-argument handler for its runtime type. The message's type closes
 * the sync or async handler interface, and the handler is resolved from a child of the injected
 * container. Its Handle method is then invoked by reflection and awaited on the async path.
 * Messages that do not implement IRequest are rejected with ArgumentException, and a failed
 * resolve becomes an InvalidOperationException naming the message type.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Messaging.Interfaces;
using Unity;

namespace Garrofen.Messaging
{
	internal class DeliverMessageToHandler : IDeliverMessageToHandler
	{
		private readonly Type _openHandlerTypeAsync;
		private readonly Type _openHandlerType;
		private readonly IUnityContainer _container;

		public DeliverMessageToHandler(IUnityContainer container)
		{
			// Dispose disposes this child, not the injected container.
			_container = container.CreateChildContainer();
			_openHandlerTypeAsync = typeof(IHandleAsync<>);
			_openHandlerType = typeof(IHandle<>);
		}
		
		public async Task DeliverAsync(object message)
		{
			if (message == null)
			{
				throw new ArgumentNullException(nameof(message));
			}

			// The closed type is built before the IRequest check; the interface has no constraint,
			// so any non-null message closes it without failing.
			var handlerType = _openHandlerTypeAsync.MakeGenericType(message.GetType());

			if (message is IRequest)
			{
				await DeliverRequestAsync(handlerType, message);
			}
			else
			{
				throw new ArgumentException("Argument message must implement IRequest", nameof(message));
			}
		}

		public void Deliver(object message)
		{
			if (message == null)
			{
				throw new ArgumentNullException(nameof(message));
			}

			var handlerType = _openHandlerType.MakeGenericType(message.GetType());

			if (message is IRequest)
			{
				DeliverRequest(handlerType, message);
				return;
			}

			throw new ArgumentException("Argument message must implement IRequest", nameof(message));
		}

		private async Task InvokeHandleAsync(Type handlerType, object invocationTarget, object message)
		{
			// Invoke returns the Task as an object. A handler that throws before returning its
			// Task comes out wrapped in TargetInvocationException, while a fault of the Task
			// itself surfaces from the await unwrapped.
			var task = (Task)handlerType
				.GetMethod("Handle")
				.Invoke(invocationTarget,
					new object[] { message });

			await task;
		}

		private void InvokeHandle(Type handlerType, object invocationTarget, object message)
		{
			// Invoke wraps any exception the handler throws in TargetInvocationException, which
			// passes through DeliverRequest unchanged because only ResolutionFailedException is
			// caught.
			handlerType
				.GetMethod("Handle")
				.Invoke(invocationTarget,
					new object[] { message });
		}

		private async Task DeliverRequestAsync(Type handlerType, object message)
		{
			try
			{
				// Unity raises ResolutionFailedException when no registration can build the
				// handler; the catch below turns it into the same message as a null result.
				var handler = _container.Resolve(handlerType);
				if (handler == null)
				{
					throw new InvalidOperationException(
						$"No Handler found for Request of type {message.GetType().FullName}, check if the handler exists and if it is registered in unity with the interface IHandle<{message.GetType().FullName}>");
				}
				await InvokeHandleAsync(handlerType, handler, message);
			}
			catch (ResolutionFailedException e)
			{
				throw new InvalidOperationException(
					$"No Handler found for Request of type {message.GetType().FullName}, check if the handler exists and if it is registered in unity with the interface IHandle<{message.GetType().FullName}>", e);
			}
		}

		private void DeliverRequest(Type handlerType, object message)
		{
			try
			{
				var handler = _container.Resolve(handlerType);
				if (handler == null)
				{
					throw new InvalidOperationException(
						$"No Handler found for Request of type {message.GetType().FullName}, check if the handler exists and if it is registered in unity with the interface IHandle<{message.GetType().FullName}>");
				}
				InvokeHandle(handlerType, handler, message);
			}
			catch (ResolutionFailedException e)
			{
				throw new InvalidOperationException(
					$"No Handler found for Request of type {message.GetType().FullName}, check if the handler exists and if it is registered in unity with the interface IHandle<{message.GetType().FullName}>", e);
			}
		}

		public void Dispose()
		{
			_container?.Dispose();
		}
	}
}
