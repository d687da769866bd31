using System;

namespace Rallavik.Online.OnlineBooking.SocialInsuranceOffice.Responses;

public interface ISIOApiResponseMessage
{
    Guid RequestId { get; set; }
    /// <summary>
    /// Holds the id of the request this message answers, as distinct from RequestId.
    /// </summary>
    Guid OriginalRequestId { get; set; } // Original Request ID that was send to SIO a/k/a ServiceRequestID
    string OrganizationNumber { get; set; } // This should always be the dentistorgnr
}
