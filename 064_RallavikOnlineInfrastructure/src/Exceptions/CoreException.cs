/*
 * Base exception that pairs a message with an HttpStatusCode, which defaults to 400 Bad Request.
 * Subclasses set their own code in their constructors, and the older overloads let callers pass a
 * code or a list of error lines.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Text;

namespace Rallavik.Online.Infrastructure.Exceptions {
    [Serializable]
    public class CoreException : Exception {
        /// <summary>
        /// The protected setter lets only this class and derived constructors change the code after
        /// construction.
        /// </summary>
        public HttpStatusCode Code { get; protected set; } = HttpStatusCode.BadRequest;

        public CoreException(string message) : base(message) {
        }
        
        public CoreException(string message, Exception innerException) : base(message, innerException) {
        }

        #region Obsolete Consturctors

        public CoreException(string pMsg, HttpStatusCode code) : base(pMsg) {
            Code = code;
        }

        public CoreException(string pMsg, HttpStatusCode code, Exception pException) : base(pMsg, pException) {
            Code = code;
        }

        public CoreException(IEnumerable<string> errors) : base(BuildErrorMesage(errors)) {
        }

        public CoreException(IEnumerable<string> errors, HttpStatusCode code) : this(BuildErrorMesage(errors),
            code) {
        }

        /// <summary>
        /// Each error goes on its own line, including the last, so ["a", "b"] gives "a", newline,
        /// "b", newline; an empty list gives an empty message.
        /// </summary>
        private static string BuildErrorMesage(IEnumerable<string> errors) {
            var builder = new StringBuilder();

            foreach (var error in errors)
                builder.AppendLine(error);

            return builder.ToString();
        }

        #endregion
    }
}
