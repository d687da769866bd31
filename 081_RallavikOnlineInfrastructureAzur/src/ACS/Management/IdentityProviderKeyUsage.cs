// ReSharper disable CheckNamespace
namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    /// <summary>
    /// Implicit values follow order: ApplicationId 0, ApplicationSecret 1, Signing 2.
    /// </summary>
    public enum IdentityProviderKeyUsage
    {
        ApplicationId, 
        ApplicationSecret, 
        Signing
    }
}
