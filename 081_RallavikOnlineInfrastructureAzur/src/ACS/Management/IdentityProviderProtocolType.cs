// ReSharper disable CheckNamespace
namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>
    /// Implicit values follow order: Facebook 0, OpenId 1, WsFederation 2.
    /// </summary>
    public enum IdentityProviderProtocolType
    {
        Facebook, 
        OpenId, 
        WsFederation
    }
}
