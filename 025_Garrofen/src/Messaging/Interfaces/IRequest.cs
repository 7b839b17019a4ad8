namespace Garrofen.Messaging.Interfaces
{
	/// <summary>
	/// A message that is delivered to its IHandle/IHandleAsync handler without a result.
	/// </summary>
	public interface IRequest
	{
	}
}
