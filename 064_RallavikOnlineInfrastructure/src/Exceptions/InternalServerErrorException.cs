/*
 * Exception whose inherited Code is HTTP 500 Internal Server Error; both constructors set it after
 * the CoreException base has set BadRequest, and one also keeps an inner exception.
 */
using System;
using System.Net;
using System.Security.Permissions;

namespace Rallavik.Online.Infrastructure.Exceptions {
    [Serializable]
    public class InternalServerErrorException : CoreException {
        public InternalServerErrorException(string message) : base(message) {
            Code = HttpStatusCode.InternalServerError;
        }

        public InternalServerErrorException(string message, Exception innerException) : base(message, innerException) {
            Code = HttpStatusCode.InternalServerError;
        }
    }
}
