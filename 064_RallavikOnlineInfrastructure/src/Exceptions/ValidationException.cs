/*
 * Exception whose Code stays 400 Bad Request unless a subclass changes it; it derives from
 * Exception rather than CoreException, so a catch for CoreException misses it.
 */
using System;
using System.Net;
using System.Security.Permissions;

namespace Rallavik.Online.Infrastructure.Exceptions {
    public class ValidationException : Exception {
        public HttpStatusCode Code { get; protected set; } = HttpStatusCode.BadRequest;

        public ValidationException(string message) : base(message) {
        }

        public ValidationException(string message, Exception innerException) : base(message, innerException) {
        }
    }
}
