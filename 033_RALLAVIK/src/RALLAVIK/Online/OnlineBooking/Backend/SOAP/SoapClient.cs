// Stand-in for the Social Insurance Office's SHS web service (a national web service that is not rebuilt).
// Nothing answers SHS calls on this machine: every request reports the service as unavailable, which the
// callers already handle (CheckPatientHandler passes ServiceUnavailable on to the client).
using System.Net;
using System.Security.Cryptography.X509Certificates;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Features.SocialInsuranceOffice.Contracts;
using Rallavik.Online.OnlineBooking.SocialInsuranceOffice;
using Rallavik.Online.OnlineBooking.SocialInsuranceOffice.Responses;

namespace Rallavik.Online.OnlineBooking.Backend.SOAP
{
    public class SoapClient : ISoapClient
    {
        private const string Unavailable = "The Social Insurance Office service is not reachable from this installation.";

        public TDomainType SendRequest<TResponseType, TDomainType>(ContractPayload<TResponseType, TDomainType> payload, X509Certificate2 certificate)
        {
            throw new CoreException(Unavailable, HttpStatusCode.ServiceUnavailable);
        }

        public TDomainType TrySendRequest<TResponseType, TDomainType>(ContractPayload<TResponseType, TDomainType> payload, X509Certificate2 certificate, out ErrorResponse error)
        {
            error = new ErrorResponse { RequestId = payload.RequestId };
            return default;
        }
    }
}
