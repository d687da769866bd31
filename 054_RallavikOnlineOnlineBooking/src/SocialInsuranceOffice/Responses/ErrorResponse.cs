/*
 * Error reply holding request identifiers and a list of errors. Errors has no setter and starts
 * empty, so callers add to it and never see null.
 */
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice.Responses
{
    public class ErrorResponse : ISIOApiResponseMessage
    {
        public ErrorResponse()
        {
            Errors = new List<SIOError>();
        }

        public Guid RequestId { get; set; }
        public string OrganizationNumber { get; set; }
        public Guid OriginalRequestId { get; set; }
        public ICollection<SIOError> Errors { get; }
    }
}
