/*
 * Handler contracts: one returns nothing, the other returns the message's declared response type.
 */
namespace Garrofen.Messaging.Interfaces
{
	public interface IHandle<in TMessage>
	{
		void Handle(TMessage message);
	}

	public interface IHandle<in TMessage, out TResult>
		where TMessage : IRespondWith<TResult>
	{
		TResult Handle(TMessage message);
	}
}
