/*
 * Defines an exception that adds nothing to Exception beyond the usual constructors, including the
 * protected one used when it is deserialized.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.Business.Exceptions
{
    public class AccommodationNotFoundException : Exception
    {
        public AccommodationNotFoundException()
        { }

        public AccommodationNotFoundException(string message) : base(message)
        { }

        public AccommodationNotFoundException(string message, Exception innerException) : base(message, innerException)
        { }

        protected AccommodationNotFoundException(SerializationInfo info, StreamingContext context) : base(info, context)
        { }
    }
}
