/*
 * Abstract root of every response. It holds the error code, message, stack trace, an error flag
 * and a database ID, and it builds a readable summary from the error details.
 */
using System;
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure.Messaging;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public abstract class Response : IResponse
    {
        [DataMember(Order = 1)]
        public int ErrorCode { get; set; }
        [DataMember(Order = 2)]
        public string ErrorMessage { get; set; }
        [DataMember(Order = 3)]
        public string ErrorStackTrace { get; set; }
        [DataMember(Order = 4)]
        public bool HasError { get; set; }
        [DataMember(Order = 5)]
        public Guid RallavikDatabaseID { get; set; }

        /// <summary>
        /// Has no data member attribute, so it is not serialized. For example, message "Timeout",
        /// code 5 and a null stack give three lines: "ErrorMessage: Timeout", "ErrorCode: 5" and
        /// "StackTrace: ".
        /// </summary>
        public string DiagnosticErrorInfo
        {
            get
            {
                return "ErrorMessage: " + ErrorMessage + Environment.NewLine + "ErrorCode: " + ErrorCode + Environment.NewLine +
               "StackTrace: " + ErrorStackTrace;
            }
        }

        protected Response() { }
    }

    [DataContract]
    public class BaseResponse : Response
    {
        /// <summary>
        /// One instance is shared by every caller, so any property set on it is seen by all of
        /// them.
        /// </summary>
        public static readonly BaseResponse Default = new BaseResponse();
    }
}
