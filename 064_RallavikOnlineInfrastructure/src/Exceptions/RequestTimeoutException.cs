/*
 * Exception that reports HTTP 408 Request Timeout through CoreException's Code; both constructors
 * set it over the BadRequest default, and the second also wraps an inner exception.
 */
using System;
using System.Net;
using System.Security.Permissions;

namespace Rallavik.Online.Infrastructure.Exceptions {
    [Serializable]
    public class RequestTimeoutException : CoreException {
        public RequestTimeoutException(string message) : base(message) {
            Code = HttpStatusCode.RequestTimeout;
        }

        public RequestTimeoutException(string message, Exception innerException) : base(message, innerException) {
            Code = HttpStatusCode.RequestTimeout;
        }
    }
}
