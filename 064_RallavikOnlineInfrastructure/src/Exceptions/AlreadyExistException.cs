/*
 * Exception derived from OpusOnlineException, so handlers that catch the base type also catch this
 * one.
 */
using System;

namespace Rallavik.Online.Infrastructure.Exceptions
{
    [Serializable]    
    public class AlreadyExistException : OpusOnlineException
    {
        public AlreadyExistException(string message)
            : base(message)
        {
        }
        /// <summary>
        /// Wraps a lower-level failure, keeping it available as InnerException.
        /// </summary>
        public AlreadyExistException(string message, Exception innerException)
            : base(message, innerException)
        {
        }
    }
}
