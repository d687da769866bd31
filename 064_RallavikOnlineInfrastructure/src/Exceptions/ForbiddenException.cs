/*
 * Exception that reports HTTP 403 Forbidden through its inherited Code; each constructor replaces
 * CoreException's BadRequest default, and one also wraps an inner exception.
 */
using System;
using System.Net;
using System.Security.Permissions;

namespace Rallavik.Online.Infrastructure.Exceptions {
    [Serializable]
    public class ForbiddenException : CoreException {
        public ForbiddenException(string message) : base(message) {
            Code = HttpStatusCode.Forbidden;
        }

        public ForbiddenException(string message, Exception innerException) : base(message, innerException) {
            Code = HttpStatusCode.Forbidden;
        }
    }
}
