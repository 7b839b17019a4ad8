/*
 * Provider record sent to the pms providers endpoint. The constructor starts features as an empty
 * list so callers can add to it at once.
 */
using System.Collections.Generic;

namespace Garrofen.Lightspeed
{
    public class PmsProvider
    {
        public PmsProvider()
        {
            features = new List<string>();
        }

        public long businessLocationId { get; set; }
        public string id { get; set; }
        public string name { get; set; }
        public string endpoint { get; set; }
        public string apiKey { get; set; }
        public List<string> features { get; set; }
    }
}
