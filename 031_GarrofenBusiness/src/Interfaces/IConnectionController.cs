/*
 * Declares a disposable contract that verifies a named connection with an authorization code and
 * reads its log records from a timestamp.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Connection;
using Garrofen.Business.Interfaces.Models;

namespace Garrofen.Business.Interfaces
{
    public interface IConnectionController: IDisposable
    {
        Task<ConnectionSettings> VerifyConnectionActiveAsync(string connectionName, string authorizationCode);
        /// <summary>
        /// Returns an array of LogRecord rather than a list.
        /// </summary>
        Task<LogRecord[]> GetLogsAsync(string connectionName, DateTime timestamp);
    }
}
