/*
 * Forwards connection checks and log queries as request objects to an injected IDispatcher and
 * returns the dispatcher's result unchanged. The controller owns that dispatcher and disposes it
 * along with itself.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Connection;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests.Connections;

namespace Garrofen.Business.Controllers
{
	internal class ConnectionController : BusinessController, IConnectionController
	{
		private readonly IDispatcher _dispatcher;

		public ConnectionController(IDispatcher dispatcher)
		{
			_dispatcher = dispatcher;
		}

		/// <summary>
		/// The connection name and authorization code travel together in one
		/// VerifyConnectionActiveRequest.
		/// </summary>
		public async Task<ConnectionSettings> VerifyConnectionActiveAsync(string connectionName, string authorizationCode)
		{
			var connectionSettings = await _dispatcher.DispatchWithResultAsync(new VerifyConnectionActiveRequest
			{
				AuthorizationCode = authorizationCode,
				ConnectionName = connectionName
			});

			return connectionSettings;
		}

		public async Task<LogRecord[]> GetLogsAsync(string connectionName, DateTime timestamp)
		{
			var logRecords = await _dispatcher.DispatchWithResultAsync(new GetConnectionLogsRequest
			{
				ConnectionName = connectionName,
				Timestamp = timestamp
			});

			return logRecords;
		}

		public override void Dispose()
		{
			// The null-conditional call lets a controller built with a null dispatcher be disposed
			// without error.
			_dispatcher?.Dispose();
		}
	}
}
