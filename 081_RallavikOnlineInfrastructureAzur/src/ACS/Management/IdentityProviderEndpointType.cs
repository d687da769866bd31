// ReSharper disable CheckNamespace
namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>
    /// Declaration order fixes the values: EmailDomain is 0 and SignOut is 4.
    /// </summary>
    public enum IdentityProviderEndpointType
    {
        EmailDomain, 
        FedMetadataUrl, 
        ImageUrl, 
        SignIn, 
        SignOut
    }
}
