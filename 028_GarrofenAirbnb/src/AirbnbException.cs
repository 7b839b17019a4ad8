/*
 * Holds the fields of an error reply: a numeric code, text type, message, id and class, plus an
 * untyped title.
 */
using System;

namespace Garrofen.Airbnb
{
    public class AirbnbException
    {
        public int error_code { get; set; }
        public string error_type { get; set; }
        public string error_message { get; set; }
        public string error_id { get; set; }
        public string error_class { get; set; }
        public Object error_title { get; set; }
    }
}
