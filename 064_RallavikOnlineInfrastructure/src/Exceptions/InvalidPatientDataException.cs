/*
 * Exception for rejected patient data, derived from OpusOnlineException so base-type handlers
 * catch it.
 */
using System;

namespace Rallavik.Online.Infrastructure.Exceptions
{
    [Serializable]
    public class InvalidPatientDataException : OpusOnlineException
    {
        /// <summary>
        /// Message-only form, for when no underlying exception caused the failure.
        /// </summary>
        public InvalidPatientDataException(string message)
            : base(message)
        {
        }
        public InvalidPatientDataException(string message, Exception innerException)
            : base(message, innerException)
        {
        }
    }
}
