/*
 * Declares two certificate operations, one with no input and one taking a PrivateCertificate
 * sequence, plus a read-only service property.
 */
using System.Collections.Generic;

namespace Rallavik.Online.Infrastructure.Authentication
{
    public interface IAuthenticationHandler
    {
        void FindValidCertificate();
        void RefreshCertificates(IEnumerable<PrivateCertificate> certificates);
        IBackendAuthenticationService ClientAuthentication { get; }
    }
}
