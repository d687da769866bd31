using Rallavik.EPrescription.Finnish.Commands;
using System;

namespace Rallavik.EPrescription.Finnish
{
    /// <summary>
    /// An exception thrown when ERA service encounters a problem during request
    /// </summary>
    public class RequestFailedException : Exception
    {
        /// <summary>
        /// The base Exception message is left at its default. The details are only in
        /// FailedResponse, and a null error is not rejected.
        /// </summary>
        public RequestFailedException(ErrorResponse error)
        {
            FailedResponse = error;
        }

        public ErrorResponse FailedResponse { get; private set; }
    }
}
