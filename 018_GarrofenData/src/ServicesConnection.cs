/*
 * Supplies the SQL Server connection string for the services database, rebuilt on each read from
 * the BzUser and BzPassword configuration values, with the password passed through
 * StringCompressor.DecompressString.
 */
using Garrofen.Data.Gateways;
using Garrofen.Data.Interfaces;
using CompressString;
using Microsoft.Extensions.Configuration;

namespace Garrofen.Data
{
    public class ServicesConnection : IHaveServicesConnectionString
    {
        private readonly IConfiguration _configuration;

        public ServicesConnection(IConfiguration configuration)
        {
            this._configuration = configuration;
        }


        /// <summary>
        /// Assignments are discarded, and the getter never reads Server or Database.
        /// </summary>
        public string ConnectionString { get =>
                $@"Data Source=tcp:sqlserver.example, 1433;Initial Catalog=GarrofenServices;Integrated Security=False;User ID={this._configuration["BzUser"]};Password={StringCompressor.DecompressString(this._configuration["BzPassword"])}"; set { } }
        public string Server { get; set; }
        public string Database { get; set; }
    }
}
