/*
 * Async handler contracts whose Handle returns a Task, or a Task carrying the message's response.
 */
using System.Threading.Tasks;

namespace Garrofen.Messaging.Interfaces
{
	public interface IHandleAsync<in TMessage>
	{
		Task Handle(TMessage message);
	}

	public interface IHandleAsync<TMessage, TResult>
		where TMessage : IRespondWith<TResult>
	{
		Task<TResult> Handle(TMessage message);
	}
}
