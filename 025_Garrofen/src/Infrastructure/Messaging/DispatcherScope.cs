using System;

namespace Garrofen.Infrastructure.Messaging
{
	/// <summary>
	/// The scope Dispatcher.BeginScope hands out: disposing it ends the scope.
	/// </summary>
	internal sealed class DispatcherScope : IDisposable
	{
		private readonly Action _end;

		public DispatcherScope(Action end)
		{
			_end = end;
		}

		public void Dispose()
		{
			_end();
		}
	}
}
