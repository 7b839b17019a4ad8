/*
 * Response shape of the businesses listing: the Root holds the embedded business list and a self
 * link href.
 */
using System.Collections.Generic;

namespace Garrofen.Lightspeed
{
    public class Embedded
    {
        public List<BusinessList> businessList { get; set; }
    }

    public class Self
    {
        public string href { get; set; }
    }

    public class Links
    {
        public Self self { get; set; }
    }

    public class Root
    {
        public Embedded _embedded { get; set; }

        public Links _links { get; set; }
    }
}
