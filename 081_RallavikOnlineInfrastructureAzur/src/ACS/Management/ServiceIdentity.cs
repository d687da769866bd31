namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>A service identity of the access control namespace, looked up by name (by
    /// ISecureManagementService; no file holds the management service's client and no member is read).</summary>
    public class ServiceIdentity
    {
        public string Name { get; set; }
    }

    /// <summary>A service identity with the claim it issues (for ISecureManagementService; no member is read).</summary>
    public class ServiceIdentityClaimPair
    {
        public ServiceIdentity ServiceIdentity { get; set; }
        public string Claim { get; set; }
    }
}
