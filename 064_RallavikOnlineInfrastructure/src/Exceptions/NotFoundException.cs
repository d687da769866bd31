/*
 * Represents a missing resource: each constructor passes its arguments to CoreException, then sets
 * the inherited Code to HTTP 404 Not Found.
 */
using System;

namespace Rallavik.Online.Infrastructure.Exceptions
{
    [Serializable]
    public class NotFoundException : CoreException
    {
        public NotFoundException(string message) : base(message)
        {
            Code = System.Net.HttpStatusCode.NotFound;
        }

        public NotFoundException(string message, Exception innerException) : base(message, innerException)
        {
            Code = System.Net.HttpStatusCode.NotFound;
        }
    }
}
