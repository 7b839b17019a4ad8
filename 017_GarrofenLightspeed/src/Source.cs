/*
 * Holds an initial and a previous account id, both as strings.
 */
using System;

namespace Garrofen.Lightspeed
{
    public class Source
    {
        public String initialAccountId { get; set; }
        public String previousAccountId { get; set; }
    }
}
