/*
 * Exception that reports HTTP 401 Unauthorized through the Code inherited from CoreException; each
 * constructor overwrites the BadRequest default, and the second also keeps an inner exception.
 */
using System;
using System.Net;
using System.Security.Permissions;

namespace Rallavik.Online.Infrastructure.Exceptions {
    [Serializable]
    public class UnauthorizedException : CoreException {
        public UnauthorizedException(string message) : base(message) {
            Code = HttpStatusCode.Unauthorized;
        }

        public UnauthorizedException(string message, Exception innerException) : base(message, innerException) {
            Code = HttpStatusCode.Unauthorized;
        }
    }
}
