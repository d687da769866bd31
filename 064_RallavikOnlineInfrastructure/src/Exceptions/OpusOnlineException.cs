/*
 * Common base exception for this infrastructure; the exceptions shown here derive from it, so
 * catching it covers them.
 */
using System;

namespace Rallavik.Online.Infrastructure.Exceptions
{
    [Serializable]
    public class OpusOnlineException : Exception
    {
        public OpusOnlineException(string message)
            : base(message)
        {
        }
        public OpusOnlineException(string message, Exception innerException)
            : base(message, innerException)
        {
        }
    }
}
