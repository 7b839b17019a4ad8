/*
 * Result of a connection check, built only through the two factory methods because the constructor
 * is private.
 */
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Models
{
    public class ConnectionSettings
    {
        private ConnectionSettings()
        {
        }

        public bool IsActive { get; set; }

        public Dictionary<string, string> Properties { get; set; }

        public static ConnectionSettings CreateActive()
        {
            // An active result leaves Properties null; only the inactive factory stores a
            // dictionary.
            return new ConnectionSettings { IsActive = true };
        }

        public static ConnectionSettings CreateInactive(Dictionary<string, string> properties)
        {
            // The caller's dictionary is stored by reference, so later changes to it show through
            // this object.
            return new ConnectionSettings
            {
                IsActive = false,
                Properties = properties
            };
        }
    }
}
