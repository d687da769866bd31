namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>A service identity of the access control namespace, looked up by name (written from
    /// ISecureManagementService; the management service's client is not in the first commit and no member is read).</summary>
    public class ServiceIdentity
    {
        public string Name { get; set; }
    }

    /// <summary>A service identity with the claim it issues (written from ISecureManagementService; no member is read).</summary>
    public class ServiceIdentityClaimPair
    {
        public ServiceIdentity ServiceIdentity { get; set; }
        public string Claim { get; set; }
    }
}
