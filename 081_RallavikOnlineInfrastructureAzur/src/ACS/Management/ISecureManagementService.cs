using System.Collections.Generic;

namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>
    /// The core of the management service. Allow for manipulating the service identities set for the given service namespace.
    /// </summary>
    public interface ISecureManagementService
    {
        ServiceIdentity GetIdentity(string pName);
        ServiceIdentity[] GetServiceIdentities();
        List<ServiceIdentityClaimPair> GetServiceIdentityClaimPairs();
        void SetupACS();
        /// <summary>
        /// Removal is keyed by certificate thumbprint, while GetIdentity looks identities up by
        /// name.
        /// </summary>
        bool RemoveIdentity(string pCertificateThumbprint);
        /// <summary>
        /// Adds an identity from raw certificate bytes, tied to the given output claim.
        /// </summary>
        void AddIdentity(byte[] pCertificateRawData, string pOutputClaim);
        string[] GetIdentitiesFromOutput(string outputClaim);
        string[] GetIdentitiesFromInput(string inputClaim);
    }
}
