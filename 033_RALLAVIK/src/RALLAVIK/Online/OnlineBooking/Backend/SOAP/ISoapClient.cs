using Rallavik.Online.OnlineBooking.Backend.Features.SocialInsuranceOffice.Contracts;
using Rallavik.Online.OnlineBooking.Backend.Helpers;
using System.Security.Cryptography.X509Certificates;
using Rallavik.Online.OnlineBooking.SocialInsuranceOffice.Responses;

namespace Rallavik.Online.OnlineBooking.Backend.SOAP
{
    /// <summary>
    /// SOAP calls to the Social Insurance Office signed with a client certificate; TrySendRequest
    /// reports failure through error instead of throwing.
    /// </summary>
    public interface ISoapClient
    {
        /// <summary>
        /// Sends a patient to Social Insurance Office.
        /// </summary>
        /// <param name="payload">The patient, clinician, and clinic data.</param>
        /// <param name="certificate">The private certificate in the PKCS12 format.</param>
        /// <returns>The response payload as domain object.</returns>
        TDomainType SendRequest<TResponseType, TDomainType>(ContractPayload<TResponseType, TDomainType> payload, X509Certificate2 certificate);

        /// <summary>
        /// Sends a patient to Social Insurance Office.
        /// </summary>
        /// <param name="payload">The patient, clinician, and clinic data.</param>
        /// <param name="certificate">The private certificate in the PKCS12 format.</param>
        /// <returns>The response payload as domain object.</returns>
        TDomainType TrySendRequest<TResponseType, TDomainType>(ContractPayload<TResponseType, TDomainType> payload, X509Certificate2 certificate, out ErrorResponse error);
    }
}
