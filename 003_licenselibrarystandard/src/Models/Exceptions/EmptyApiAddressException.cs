/*
 * Declares an exception type that adds no state beyond Exception; both constructors require a
 * message, so callers can catch it by type.
 */
using System;

namespace license_library.standard.Models.Exceptions
{
    public class EmptyApiAddressException : Exception
    {
        public EmptyApiAddressException(string message) : base(message)
        {
        }

        public EmptyApiAddressException(string message, Exception innerException) : base(message, innerException)
        {
        }
    }
}
