/*
 * Exception carrying a FHIR issue type and an HTTP status code along with its message.
 */
using System;
using System.Net;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Fhir.Exceptions
{
    [Serializable]
    public class FhirCoreException : Exception
    {
        public FhirCoreException(string details, OperationOutcome.IssueType issueType)
            : base(details)
        {
            IssueType = issueType;
        }

        public FhirCoreException(string details, OperationOutcome.IssueType issueType, HttpStatusCode code)
            : this(details, issueType)
        {
            Code = code;
        }

        /// <summary>
        /// Defaults to 400 Bad Request. Only the three-argument constructor replaces it, and
        /// subclasses can change it through the protected setter.
        /// </summary>
        public HttpStatusCode Code { get; protected set; } = HttpStatusCode.BadRequest;

        public OperationOutcome.IssueType IssueType { get; }
    }
}
