namespace Garrofen.Messaging.Interfaces
{
	/// <summary>
	/// A request whose handler (IHandle/IHandleAsync of the request and T) returns a T.
	/// </summary>
	public interface IRespondWith<T>
	{
	}
}
