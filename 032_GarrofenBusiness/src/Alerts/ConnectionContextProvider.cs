/*
 * Supplies server and database names either from fixed values passed to Create or from an injected
 * IHaveConnectionString. Each property prefers the fixed value and falls back on the injected
 * source.
 */
using Garrofen.Data.Interfaces;
using Garrofen.Events;

namespace Garrofen.Business.Alerts
{
    public class ConnectionContextProvider : IProvideConnectionContext
    {
        private readonly IHaveConnectionString _haveConnectionString;
        private readonly string _database;
        private readonly string _server;

        public ConnectionContextProvider(IHaveConnectionString haveConnectionString)
        {
            _haveConnectionString = haveConnectionString;
        }
        /// <summary>
        /// This path sets no fallback source, so Create needs non-null values for the properties to
        /// resolve.
        /// </summary>
        private ConnectionContextProvider(string server, string database)
        {
            _server = server;
            _database = database;
        }

        public static ConnectionContextProvider Create(string server, string database)
        {
            return new ConnectionContextProvider(server, database);
        }

        public string Database => _database ?? _haveConnectionString.Database;

        public string Server => _server ?? _haveConnectionString.Server;
    }
}
