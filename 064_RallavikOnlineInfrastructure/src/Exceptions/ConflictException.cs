/*
 * Exception that reports HTTP 409 Conflict through the Code inherited from CoreException; both
 * constructors replace the BadRequest default, and one also keeps an inner exception.
 */
using System;
using System.Net;
using System.Security.Permissions;

namespace Rallavik.Online.Infrastructure.Exceptions {
    [Serializable]
    public class ConflictException : CoreException {
        public ConflictException(string message) : base(message) {
            Code = HttpStatusCode.Conflict;
        }

        public ConflictException(string message, Exception innerException) : base(message, innerException) {
            Code = HttpStatusCode.Conflict;
        }
    }
}
