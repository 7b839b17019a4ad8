/*
 * Makes the classic app-settings store usable as a read-only, flat IConfiguration. The indexer
 * reads keys from ConfigurationManager.AppSettings, and every other member throws
 * NotSupportedException.
 */
using Microsoft.Extensions.Configuration;
using System;
using System.Collections.Generic;
using System.Configuration;

namespace Garrofen.Business
{
    public class DefaultConfiguration : IConfiguration
    {
        /// <summary>
        /// A missing key gives null rather than an exception, and any assignment through the
        /// indexer throws.
        /// </summary>
        public string this[string key] { get => System.Configuration.ConfigurationManager.AppSettings[key]; set => throw new NotSupportedException(); }

        public IEnumerable<IConfigurationSection> GetChildren()
        {
            throw new NotSupportedException();
        }

        public Microsoft.Extensions.Primitives.IChangeToken GetReloadToken()
        {
            throw new NotSupportedException();
        }

        public IConfigurationSection GetSection(string key)
        {
            throw new NotSupportedException();
        }
    }
}
